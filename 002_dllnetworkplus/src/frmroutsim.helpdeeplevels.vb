' The help for a partly typed word at the seventh to tenth word.
Partial Public Class frmroutsim
    Inherits Form

    ''' <summary>
    ''' Tries the angle-bracket entries of the seventh-word table, tblsublabcmds6, against the typed
    ''' seventh word cmds(6). The first entry that syntaxtblecheck accepts either becomes a help
    ''' line, when the seventh word is the one being typed, or hands control to the eighth-word
    ''' lookup. tblind(0) to tblind(5) and dev_used_ind must already be set by the earlier levels,
    ''' because the query is built from them.
    ''' </summary>
    Private Sub anglebrac_checkin_seventhlevel_forwithoutspace()

        Dim pattern As String
        ' With LIKE, "<%" matches every command text that starts with "<". Only those placeholder
        ' rows are read here, never plain keywords.
        pattern = "<%"
        ' Cleared first so that, if no placeholder fits, the caller sees CommandFound as False.
        CommandFound = False
        ' The nested IN subqueries walk the chain from the root table tblsublabcmds, filtered by
        ' ref = dev_used_ind, up through tables 1 to 5. Each level is pinned to the tbl_index
        ' stored earlier in tblind, so only children of the path already matched come back.
        ' Ordering by command fixes which placeholder is tried first.
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * From tblsublabcmds6 WHERE tblsublabcmds6.command like '" _
                               & pattern & "' and ref in" & "(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                               & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                               & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                               & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                               & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                               & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                               & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )))))) order by tblsublabcmds6.command ", con)

        ' This reader stays open while a deeper level runs its own queries on con. It is closed
        ' only after the loop ends.
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read()

            ' Column 1 holds the command text. syntaxtblecheck decides whether the typed seventh
            ' word fits this placeholder.
            If (syntaxtblecheck(dr(1), cmds(6))) Then

                CommandFound = True
                ' A True column 7 lets the search go on to deeper words. When the user is already
                ' past the seventh word, the row's index from column 0 goes into tblind(6), so the
                ' eighth-level query pins its chain to this branch.
                If (dr(7) = True And cmdlevel > 6) Then

                    tblind(6) = dr(0)
                    ' Reset so that the eighth-level search, not this match, decides whether the
                    ' command was found.
                    CommandFound = False

                    checkthe_commandforhelp_ineighthlevel_withoutspace()

                End If

                If (cmdlevel = 6) Then

                    ' Help line layout: the command is padded with spaces to 40 characters, then
                    ' column 9 follows. For a command of length 4 that is 36 spaces, so the help
                    ' text starts at position 41. Commands must be at most 40 characters, since
                    ' Space rejects a negative count.
                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

                End If

                If (dr(7) = False And cmdlevel > 6) Then

                End If

                ' Only the first acceptable placeholder in command order is used, even if later
                ' rows would also fit.
                Exit While

            End If
        End While

        dr.Close()

    End Sub

    ''' <summary>
    ''' Looks up the partly typed eighth word cmds(7) in tblsublabcmds7, beneath the path fixed in
    ''' tblind(0) to tblind(6). The number of prefix matches picks the branch. None falls back to
    ''' placeholder matching. Several become a list of suggestions. Exactly one is taken as the
    ''' intended word and may lead to the ninth level.
    ''' </summary>
    Private Sub checkthe_commandforhelp_ineighthlevel_withoutspace()

        Dim pattern As String
        ' The trailing % makes this a prefix search, so typed "sh" matches both "show" and
        ' "shutdown".
        pattern = cmds(7) & "%"
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim sqlstr As String

        ' The typed word is passed through the ? parameter. OleDb binds parameters by position, so
        ' the name given to AddWithValue does not matter. The path indexes are written directly
        ' into the text.
        sqlstr = "SELECT * From tblsublabcmds7 WHERE tblsublabcmds7.command like ?" _
                  & " and ref in" & "(SELECT tblsublabcmds6.tbl_index From tblsublabcmds6 WHERE tblsublabcmds6.tbl_index like '" _
                  & tblind(6) & "' and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                  & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                  & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                  & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                  & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                  & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                  & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))))))) order by tblsublabcmds7.command "


        cmd = New OleDb.OleDbCommand(sqlstr, con)
        cmd.Parameters.AddWithValue("@cmd", pattern)

        ' This first pass only counts the matching rows.
        dr = cmd.ExecuteReader()

        Dim cmdcntr As Integer

        While dr.Read()

            ' cmdcntr starts at 0, as a VB Integer local does, so after the loop it holds the
            ' exact number of matches.
            cmdcntr = cmdcntr + 1

        End While

        ' The reader is closed before any other command is executed on con.
        dr.Close()


        ' No keyword starts with the typed text, so the word may instead be a value for one of
        ' this level's placeholder entries.
        If (cmdcntr = 0) Then

            anglebrac_checkin_eighthlevel_forwithoutspace()

        ElseIf (cmdcntr >= 2) Then


            ' Several candidates leave the word ambiguous. They are listed only while the user is
            ' still on the eighth word.
            If (cmdlevel = 7) Then

                CommandFound = True

                ' The forward-only reader was used up by counting, so the same text and parameter
                ' are executed again to read the rows themselves.
                cmd = New OleDb.OleDbCommand(sqlstr, con)
                cmd.Parameters.AddWithValue("@cmd", pattern)

                dr = cmd.ExecuteReader()

                While dr.Read()

                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)


                End While

                dr.Close()

            ElseIf (cmdlevel > 7) Then


            End If

        ElseIf (cmdcntr = 1) Then

            ' A single prefix match is treated as the intended word. For example, typed "sh" with
            ' only "show" present resolves to "show".
            CommandFound = True


            cmd = New OleDb.OleDbCommand(sqlstr, con)
            cmd.Parameters.AddWithValue("@cmd", pattern)

            dr = cmd.ExecuteReader()
            ' Exactly one row exists, so one Read positions the reader on it.
            dr.Read()
            ' The full command text and its index are stored for this level. tblind(7) is what
            ' every ninth-level query uses to restrict its chain.
            scmds(7) = dr(1)
            tblind(7) = dr(0)


            ' The row has deeper words and the user has typed past the eighth, so the search
            ' continues one level down with this reader still open.
            If (dr(7) = True And cmdlevel > 7) Then

                ' Cleared so that the ninth level's outcome is what the caller sees.
                CommandFound = False

                checkthe_commandforhelp_inninethlevel_withoutspace()


            ElseIf (dr(7) = False And cmdlevel > 7) Then

            ElseIf (cmdlevel = 7) Then

                CommandFound = True
                ' Same padded layout as the other help lines: command to 40 characters, then the
                ' help text from column 9.
                SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

            End If

            ' Closed only after any deeper call has returned.
            dr.Close()

        End If
    End Sub

    ''' <summary>
    ''' Placeholder fallback for the eighth word. It reads the "&lt;"-prefixed rows of
    ''' tblsublabcmds7 under the current path and uses the first one that syntaxtblecheck accepts
    ''' for cmds(7), the same way the seventh-level fallback works one table up.
    ''' </summary>
    Private Sub anglebrac_checkin_eighthlevel_forwithoutspace()

        Dim pattern As String
        pattern = "<%"
        CommandFound = False
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * From tblsublabcmds7 WHERE tblsublabcmds7.command like '" _
                               & pattern & "' and ref in" & "(SELECT tblsublabcmds6.tbl_index From tblsublabcmds6 WHERE tblsublabcmds6.tbl_index like '" _
                               & tblind(6) & "' and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                               & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                               & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                               & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                               & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                               & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                               & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))))))) order by tblsublabcmds7.command", con)


        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read()

            ' The typed eighth word is checked against each placeholder text in command order.
            If (syntaxtblecheck(dr(1), cmds(7))) Then

                CommandFound = True

                If (dr(7) = True And cmdlevel > 7) Then

                    ' The placeholder's index is recorded so that the ninth-level queries follow
                    ' this branch of the tree.
                    tblind(7) = dr(0)
                    CommandFound = False

                    checkthe_commandforhelp_inninethlevel_withoutspace()


                End If

                If (cmdlevel = 7) Then

                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

                End If

                If (dr(7) = False And cmdlevel > 7) Then

                End If

                ' Stops after the first fitting placeholder, so at most one line is added or one
                ' deeper call made.
                Exit While

            End If
        End While

        dr.Close()

    End Sub

    ''' <summary>
    ''' Ninth-word lookup, following the same count-then-branch scheme as the eighth level. It
    ''' matches the typed word cmds(8) in tblsublabcmds8, with the chain now pinned through
    ''' tblind(7).
    ''' </summary>
    Private Sub checkthe_commandforhelp_inninethlevel_withoutspace()

        Dim pattern As String
        pattern = cmds(8) & "%"
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim sqlstr As String

        sqlstr = "SELECT * From tblsublabcmds8 WHERE tblsublabcmds8.command like ?" _
                  & " and ref in" & "(SELECT tblsublabcmds7.tbl_index From tblsublabcmds7 WHERE tblsublabcmds7.tbl_index like '" _
                  & tblind(7) & "' and ref in(SELECT tblsublabcmds6.tbl_index From tblsublabcmds6 WHERE tblsublabcmds6.tbl_index like '" _
                  & tblind(6) & "' and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                  & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                  & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                  & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                  & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                  & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                  & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )))))))) order by tblsublabcmds8.command "

        cmd = New OleDb.OleDbCommand(sqlstr, con)
        cmd.Parameters.AddWithValue("@cmd", pattern)

        dr = cmd.ExecuteReader()


        Dim cmdcntr As Integer


        While dr.Read()

            cmdcntr = cmdcntr + 1

        End While

        dr.Close()


        ' No prefix match in tblsublabcmds8, so the placeholder rows of that table are tried next.
        If (cmdcntr = 0) Then

            anglebrac_checkin_ninethlevel_forwithoutspace()

        ElseIf (cmdcntr >= 2) Then


            If (cmdlevel = 8) Then

                CommandFound = True

                ' A fresh command is built because the counting reader was already read to its
                ' end.
                cmd = New OleDb.OleDbCommand(sqlstr, con)
                cmd.Parameters.AddWithValue("@cmd", pattern)

                dr = cmd.ExecuteReader()

                While dr.Read()

                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

                End While

                dr.Close()

            ElseIf (cmdlevel > 8) Then


            End If

        ElseIf (cmdcntr = 1) Then

            CommandFound = True


            cmd = New OleDb.OleDbCommand(sqlstr, con)
            cmd.Parameters.AddWithValue("@cmd", pattern)

            dr = cmd.ExecuteReader()
            dr.Read()
            ' tblind(8) must be set before the tenth-level query, whose innermost condition uses
            ' it.
            scmds(8) = dr(1)
            tblind(8) = dr(0)

            ' The search descends only when column 7 is True and cmdlevel says the user is past
            ' the ninth word.
            If (dr(7) = True And cmdlevel > 8) Then

                CommandFound = False

                checkthe_commandforhelp_intenthlevel_withoutspace()


            ElseIf (dr(7) = False And cmdlevel > 8) Then

            ElseIf (cmdlevel = 8) Then

                CommandFound = True

                SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

            End If

            dr.Close()

        End If
    End Sub

    ''' <summary>
    ''' Placeholder fallback for the ninth word against tblsublabcmds8. When the chosen row has
    ''' deeper words and cmdlevel is above 8, it stores tblind(8) and continues with the tenth-level
    ''' lookup.
    ''' </summary>
    Private Sub anglebrac_checkin_ninethlevel_forwithoutspace()

        Dim pattern As String
        pattern = "<%"
        CommandFound = False
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * From tblsublabcmds8 WHERE tblsublabcmds8.command like '" _
                               & pattern & "' and ref in " _
                               & "(SELECT tbl_index From tblsublabcmds7 WHERE tblsublabcmds7.tbl_index like '" _
                               & tblind(7) & "' and ref in ( SELECT tblsublabcmds6.tbl_index From tblsublabcmds6 WHERE tblsublabcmds6.tbl_index like '" _
                               & tblind(6) & "' and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                               & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                               & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                               & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                               & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                               & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                               & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & "  )))))))) order by tblsublabcmds8.command ", con)

        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read()

            ' The typed ninth word cmds(8) is tested against each placeholder in command order.
            If (syntaxtblecheck(dr(1), cmds(8))) Then

                CommandFound = True

                If (dr(7) = True And cmdlevel > 8) Then

                    tblind(8) = dr(0)
                    CommandFound = False

                    checkthe_commandforhelp_intenthlevel_withoutspace()


                End If

                If (cmdlevel = 8) Then

                    ' Adds the padded help line only when the ninth word is the one being typed.
                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

                End If


                If (dr(7) = False And cmdlevel > 8) Then


                End If

                Exit While

            End If
        End While

        dr.Close()

    End Sub

    ''' <summary>
    ''' Tenth-word lookup in tblsublabcmds9, the deepest level handled here. Matches only add help
    ''' lines, and only when cmdlevel is 9. Nothing is stored in scmds or tblind, and no row is
    ''' followed further down.
    ''' </summary>
    Private Sub checkthe_commandforhelp_intenthlevel_withoutspace()


        Dim pattern As String
        pattern = cmds(9) & "%"
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim sqlstr As String

        ' The chain now has ten tables, pinned by tblind(0) to tblind(8) above the parameterised
        ' prefix match on the tenth word.
        sqlstr = "SELECT * From tblsublabcmds9 WHERE tblsublabcmds9.command like ?" _
                  & " and ref in" & "(SELECT tblsublabcmds8.tbl_index From tblsublabcmds8 WHERE tblsublabcmds8.tbl_index like '" _
                  & tblind(8) & "' and ref in(SELECT tblsublabcmds7.tbl_index From tblsublabcmds7 WHERE tblsublabcmds7.tbl_index like '" _
                  & tblind(7) & "' and ref in(SELECT tblsublabcmds6.tbl_index From tblsublabcmds6 WHERE tblsublabcmds6.tbl_index like '" _
                  & tblind(6) & "' and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                  & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                  & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                  & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                  & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                  & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                  & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))))))))) order by tblsublabcmds9.command "

        cmd = New OleDb.OleDbCommand(sqlstr, con)
        cmd.Parameters.AddWithValue("@cmd", pattern)

        dr = cmd.ExecuteReader()

        Dim cmdcntr As Integer


        While dr.Read()

            cmdcntr = cmdcntr + 1

        End While

        dr.Close()


        ' A count of zero sends the typed word to the placeholder rows of tblsublabcmds9 instead.
        If (cmdcntr = 0) Then

            anglebrac_checkin_tenthlevel_forwithoutspace()

        ElseIf (cmdcntr >= 2) Then


            If (cmdlevel = 9) Then

                CommandFound = True

                cmd = New OleDb.OleDbCommand(sqlstr, con)
                cmd.Parameters.AddWithValue("@cmd", pattern)

                dr = cmd.ExecuteReader()

                ' With two or more matches, every one is listed in command order, each padded to
                ' 40 characters before its help text.
                While dr.Read()

                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

                End While

                dr.Close()

            ElseIf (cmdlevel > 9) Then


            End If

        ElseIf (cmdcntr = 1) Then

            CommandFound = True

            ' A single match is shown only while the tenth word is being typed. It is not resolved
            ' into scmds as it is at the shallower levels.
            If (cmdlevel = 9) Then

                cmd = New OleDb.OleDbCommand(sqlstr, con)
                cmd.Parameters.AddWithValue("@cmd", pattern)

                dr = cmd.ExecuteReader()
                dr.Read()
                SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)


            End If

            dr.Close()

            If (cmdlevel > 9) Then


            End If

        End If

    End Sub

    ''' <summary>
    ''' Placeholder fallback for the tenth word. The first "&lt;"-prefixed row of tblsublabcmds9
    ''' that syntaxtblecheck accepts sets CommandFound and, when cmdlevel is 9, adds its help line.
    ''' This level never descends further.
    ''' </summary>
    Private Sub anglebrac_checkin_tenthlevel_forwithoutspace()

        Dim pattern As String
        pattern = "<%"
        CommandFound = False
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * From tblsublabcmds9 WHERE tblsublabcmds9.command like '" _
                               & pattern & "' and ref in" _
                               & "(SELECT tblsublabcmds8.tbl_index From tblsublabcmds8 WHERE tblsublabcmds8.tbl_index like '" _
                               & tblind(8) & "' and ref in(SELECT tblsublabcmds7.tbl_index From tblsublabcmds7 WHERE tblsublabcmds7.tbl_index like '" _
                               & tblind(7) & "' and ref in(SELECT tblsublabcmds6.tbl_index From tblsublabcmds6 WHERE tblsublabcmds6.tbl_index like '" _
                               & tblind(6) & "' and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" _
                               & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" _
                               & tblind(4) & "'  and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" _
                               & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" _
                               & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" _
                               & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" _
                               & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))))))))) order by tblsublabcmds9.command ", con)

        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read()

            ' The typed tenth word cmds(9) is checked against each placeholder text.
            If (syntaxtblecheck(dr(1), cmds(9))) Then

                CommandFound = True


                If (cmdlevel = 9) Then

                    SuggestedCommands = SuggestedCommands & vbCrLf & dr(1) & Space(40 - Len(dr(1))) & dr(9)

                End If


                If (cmdlevel > 9) Then


                End If


                ' Only the first fitting placeholder counts. Later rows are never examined once
                ' one is accepted.
                Exit While

            End If
        End While

        dr.Close()

    End Sub

End Class
