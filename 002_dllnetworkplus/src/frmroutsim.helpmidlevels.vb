' The help for a partly typed word at the fourth to seventh word.
Partial Public Class frmroutsim
    Inherits Form

    ''' <summary>
    ''' Gives help for the word at index 3 of cmds. It looks up tblsublabcmds3 rows whose command
    ''' starts with that word and whose parent chain matches tblind(0) to tblind(2) under
    ''' dev_used_ind, so those three entries must already hold the indexes chosen for the earlier
    ''' words.
    ''' </summary>
    Private Sub checkthe_commandforhelp_infourthlevel_withoutspace()

        Dim Dr As OleDb.OleDbDataReader
        ' The % makes LIKE a prefix match: typed "sh" becomes "sh%", which matches both "show" and
        ' "shutdown".
        Dim pattern As String = cmds(3) & "%"
        ' Each nested IN climbs one table. The row's ref must be a tblsublabcmds2 index equal to
        ' tblind(2), whose ref must be a tblsublabcmds1 index equal to tblind(1), up to the root
        ' table filtered by dev_used_ind. Ordering by command keeps suggestions alphabetical.
        Dim sql As String = "SELECT * From tblsublabcmds3 WHERE tblsublabcmds3.command like ? and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))) order by tblsublabcmds3.command "
        Dim cmd1 As New OleDb.OleDbCommand(sql, con)
        cmd1.Parameters.AddWithValue("@command", pattern)
        Dim i As Integer
        ' A data reader is forward-only and reports no row count, so this first pass only counts
        ' matches; the same command is executed again below when the rows themselves are needed.
        Dr = cmd1.ExecuteReader

        While Dr.Read
            i += 1
        End While

        Dr.Close()
        ' Zero matches means no keyword at this level starts with the typed text, so the
        ' placeholder rows are tried instead.
        If i = 0 Then
            anglebrac_checkin_fourthlevel_forwithoutspace()
        ElseIf i >= 2 Then 'here means a number of similar command start with same letters
            ' Several matches means the prefix is ambiguous. They are listed only when this is the
            ' word being typed (cmdlevel 3); for a deeper cmdlevel this branch adds nothing.
            If cmdlevel = 3 Then
                CommandFound = True
                Dr = cmd1.ExecuteReader
                While Dr.Read
                    ' Column 1 is padded to 40 characters before column 9 is appended so the
                    ' descriptions line up; a 4-letter command gets 36 spaces.
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End While
                Dr.Close()
            ElseIf cmdlevel > 3 Then
            End If
        ElseIf i = 1 Then
            ' A single match is taken as the intended keyword even when only partly typed.
            CommandFound = True
            Dr = cmd1.ExecuteReader
            Dr.Read()
            ' scmds keeps the full keyword text and tblind the row index. The next level's query
            ' filters on tblind(3), so it must be set before descending.
            scmds(3) = Dr(1)
            tblind(3) = Dr(0)
            ' Column 7 being True marks a keyword that takes further words. When the user is
            ' already past this word, CommandFound is cleared so the deeper level decides whether
            ' the command is recognised.
            If Dr(7) = True And cmdlevel > 3 Then
                CommandFound = False
                checkthe_commandforhelp_infifthlevel_withoutspace()
            ElseIf Dr(7) = False And cmdlevel > 3 Then
            Else
                ' Reached when cmdlevel is 3 or less; only at exactly 3 is the match added as a
                ' suggestion.
                If cmdlevel = 3 Then
                    CommandFound = True
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If 'here ends if cmdlevel = 3
            End If
            Dr.Close()
        End If 'here ends if i = 1


    End Sub
    ''' <summary>
    ''' Fallback for the word at index 3 when no keyword starts with it. It fetches this level's
    ''' rows whose command begins with "&lt;", under the same parent chain, and passes each one with
    ''' the typed word to syntaxtblecheck.
    ''' </summary>
    Private Sub anglebrac_checkin_fourthlevel_forwithoutspace()
        Dim pattern As String = "<%"
        ' Cleared first so that CommandFound stays False when syntaxtblecheck accepts no row.
        CommandFound = False
        Dim Dr As OleDb.OleDbDataReader
        Dim cmd0 As New OleDb.OleDbCommand("SELECT * From tblsublabcmds3 WHERE tblsublabcmds3.command like '" & pattern & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))) order by tblsublabcmds3.command ", con)

        Dr = cmd0.ExecuteReader
        While Dr.Read
            ' Rows are tried in command order and only the first accepted one is used, because
            ' every accepted path ends in Exit Sub.
            If syntaxtblecheck(Dr(1), cmds(3)) Then
                CommandFound = True
                If Dr(7) = True And cmdlevel > 3 Then
                    ' Unlike the keyword path, only the index is stored here; scmds(3) keeps
                    ' whatever it held before.
                    tblind(3) = Dr(0)
                    CommandFound = False
                    checkthe_commandforhelp_infifthlevel_withoutspace()
                End If

                ' The placeholder row itself is shown as the suggestion, with the same
                ' 40-character column layout.
                If cmdlevel = 3 Then
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If
                If Dr(7) = False And cmdlevel > 3 Then
                End If
                ' Closed here because Exit Sub skips the Close after the loop.
                Dr.Close()
                Exit Sub
            End If

        End While
        Dr.Close()
    End Sub

    ''' <summary>
    ''' Repeats the fourth-level steps one table deeper. The word at index 4 is matched in
    ''' tblsublabcmds4 beneath tblind(3), which the fourth-level methods set before calling here.
    ''' </summary>
    Private Sub checkthe_commandforhelp_infifthlevel_withoutspace()

        Dim Dr As OleDb.OleDbDataReader
        Dim pattern As String = cmds(4) & "%"
        ' The parent chain grows by one nested IN, so tblind(0) to tblind(3) must all be filled.
        Dim sql As String = "SELECT * From tblsublabcmds4 WHERE tblsublabcmds4.command like ? and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )))) order by tblsublabcmds4.command "
        Dim cmd1 As New OleDb.OleDbCommand(sql, con)
        cmd1.Parameters.AddWithValue("@command", pattern)
        Dim i As Integer
        Dr = cmd1.ExecuteReader

        While Dr.Read
            i += 1
        End While

        Dr.Close()
        ' With no keyword prefix match, the placeholder rows of tblsublabcmds4 are tried.
        If i = 0 Then
            anglebrac_checkin_fifthlevel_forwithoutspace()
        ElseIf i >= 2 Then 'here means a number of similar command start with same letters
            ' Ambiguous prefixes are listed only when index 4 is the word being typed.
            If cmdlevel = 4 Then
                CommandFound = True
                Dr = cmd1.ExecuteReader
                While Dr.Read
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End While
                Dr.Close()
            ElseIf cmdlevel > 4 Then
            End If
        ElseIf i = 1 Then
            CommandFound = True
            Dr = cmd1.ExecuteReader
            Dr.Read()
            scmds(4) = Dr(1)
            ' tblind(4) is the filter the sixth-level query depends on.
            tblind(4) = Dr(0)
            ' Descends only for a keyword that takes further words and only when the user has
            ' typed past it.
            If Dr(7) = True And cmdlevel > 4 Then
                CommandFound = False
                checkthe_commandforhelp_insixthlevel_withoutspace()
            ElseIf Dr(7) = False And cmdlevel > 4 Then
            Else
                If cmdlevel = 4 Then
                    CommandFound = True
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If 'here ends if cmdlevel = 4
            End If
            Dr.Close()
        End If 'here ends if i = 1


    End Sub
    ''' <summary>
    ''' Placeholder fallback for the word at index 4; the first row that syntaxtblecheck accepts
    ''' decides the outcome.
    ''' </summary>
    Private Sub anglebrac_checkin_fifthlevel_forwithoutspace()
        Dim pattern As String = "<%"
        CommandFound = False
        Dim Dr As OleDb.OleDbDataReader
        Dim cmd0 As New OleDb.OleDbCommand("SELECT * From tblsublabcmds4 WHERE tblsublabcmds4.command like '" & pattern & "' and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )))) order by tblsublabcmds4.command ", con)

        Dr = cmd0.ExecuteReader
        While Dr.Read
            If syntaxtblecheck(Dr(1), cmds(4)) Then
                CommandFound = True
                If Dr(7) = True And cmdlevel > 4 Then
                    ' Stored before descending because the sixth-level query filters on tblind(4).
                    tblind(4) = Dr(0)
                    CommandFound = False
                    checkthe_commandforhelp_insixthlevel_withoutspace()
                End If

                If cmdlevel = 4 Then
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If
                If Dr(7) = False And cmdlevel > 4 Then
                End If
                ' Closed before leaving, since Exit Sub skips the Close after the loop.
                Dr.Close()
                Exit Sub
            End If

        End While
        Dr.Close()
    End Sub

    ''' <summary>
    ''' Handles the word at index 5 in tblsublabcmds5. The chain is now five tables deep and starts
    ''' from tblind(4).
    ''' </summary>
    Private Sub checkthe_commandforhelp_insixthlevel_withoutspace()

        Dim Dr As OleDb.OleDbDataReader
        Dim pattern As String = cmds(5) & "%"
        Dim sql As String = "SELECT * From tblsublabcmds5 WHERE tblsublabcmds5.command like ? and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" & tblind(4) & "' " & " and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))))) order by tblsublabcmds5.command"
        Dim cmd1 As New OleDb.OleDbCommand(sql, con)
        cmd1.Parameters.AddWithValue("@command", pattern)
        Dim i As Integer
        Dr = cmd1.ExecuteReader

        While Dr.Read
            i += 1
        End While

        Dr.Close()
        If i = 0 Then
            ' No prefix match at this level falls back to the placeholder rows of tblsublabcmds5.
            anglebrac_checkin_sixthlevel_forwithoutspace()
        ElseIf i >= 2 Then 'here means a number of similar command start with same letters
            ' Lists every match only when cmdlevel is 5.
            If cmdlevel = 5 Then
                CommandFound = True
                Dr = cmd1.ExecuteReader
                While Dr.Read
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End While
                Dr.Close()
            ElseIf cmdlevel > 5 Then
            End If
        ElseIf i = 1 Then
            CommandFound = True
            Dr = cmd1.ExecuteReader
            Dr.Read()
            scmds(5) = Dr(1)
            ' Set before the seventh-level method runs, since its query filters on tblind(5).
            tblind(5) = Dr(0)
            ' CommandFound is cleared so the seventh level's result decides it.
            If Dr(7) = True And cmdlevel > 5 Then
                CommandFound = False
                checkthe_commandforhelp_inseventhlevel_withoutspace()
            ElseIf Dr(7) = False And cmdlevel > 5 Then
            Else
                If cmdlevel = 5 Then
                    CommandFound = True
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If 'here ends if cmdlevel = 5
            End If
            Dr.Close()
        End If 'here ends if i = 1


    End Sub
    ''' <summary>
    ''' Placeholder fallback for the word at index 5, with the same first-accepted-row rule.
    ''' </summary>
    Private Sub anglebrac_checkin_sixthlevel_forwithoutspace()
        Dim pattern As String = "<%"
        CommandFound = False
        Dim Dr As OleDb.OleDbDataReader
        Dim cmd0 As New OleDb.OleDbCommand("SELECT * From tblsublabcmds5 WHERE tblsublabcmds5.command like '" & pattern & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" & tblind(4) & "' " & " and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))))) order by tblsublabcmds5.command ", con)

        Dr = cmd0.ExecuteReader
        While Dr.Read
            If syntaxtblecheck(Dr(1), cmds(5)) Then
                CommandFound = True
                If Dr(7) = True And cmdlevel > 5 Then
                    ' Recorded for the seventh-level query before it runs.
                    tblind(5) = Dr(0)
                    CommandFound = False
                    checkthe_commandforhelp_inseventhlevel_withoutspace()
                End If

                If cmdlevel = 5 Then
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If
                If Dr(7) = False And cmdlevel > 5 Then
                End If
                Dr.Close()
                Exit Sub
            End If

        End While
        Dr.Close()
    End Sub

    ''' <summary>
    ''' Handles the word at index 6 in tblsublabcmds6, with a chain six tables deep starting from
    ''' tblind(5).
    ''' </summary>
    Private Sub checkthe_commandforhelp_inseventhlevel_withoutspace()

        Dim Dr As OleDb.OleDbDataReader
        Dim pattern As String = cmds(6) & "%"
        Dim sql As String = "SELECT * From tblsublabcmds6 WHERE tblsublabcmds6.command like ? and ref in(SELECT tblsublabcmds5.tbl_index From tblsublabcmds5 WHERE tblsublabcmds5.tbl_index like '" & tblind(5) & "' and ref in(SELECT tblsublabcmds4.tbl_index From tblsublabcmds4 WHERE tblsublabcmds4.tbl_index like '" & tblind(4) & "' " & " and ref in(SELECT tblsublabcmds3.tbl_index From tblsublabcmds3 WHERE tblsublabcmds3.tbl_index like '" & tblind(3) & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )))))) order by tblsublabcmds6.command "
        Dim cmd1 As New OleDb.OleDbCommand(sql, con)
        cmd1.Parameters.AddWithValue("@command", pattern)
        Dim i As Integer
        Dr = cmd1.ExecuteReader

        While Dr.Read
            i += 1
        End While

        Dr.Close()
        If i = 0 Then
            ' Zero matches sends the word to anglebrac_checkin_seventhlevel_forwithoutspace.
            anglebrac_checkin_seventhlevel_forwithoutspace()
        ElseIf i >= 2 Then 'here means a number of similar command start with same letters
            ' Ambiguous prefixes are listed only when cmdlevel is 6.
            If cmdlevel = 6 Then
                CommandFound = True
                Dr = cmd1.ExecuteReader
                While Dr.Read
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End While
                Dr.Close()
            ElseIf cmdlevel > 6 Then
            End If
        ElseIf i = 1 Then
            CommandFound = True
            Dr = cmd1.ExecuteReader
            Dr.Read()
            scmds(6) = Dr(1)
            ' tblind(6) is set before handing the next word to the eighth-level method.
            tblind(6) = Dr(0)
            ' A keyword that takes further words, with the user typed past it, passes control to
            ' checkthe_commandforhelp_ineighthlevel_withoutspace after clearing CommandFound.
            If Dr(7) = True And cmdlevel > 6 Then
                CommandFound = False
                checkthe_commandforhelp_ineighthlevel_withoutspace()
            ElseIf Dr(7) = False And cmdlevel > 6 Then
            Else
                ' Reached when cmdlevel is 6 or less; only at exactly 6 is the single match
                ' suggested.
                If cmdlevel = 6 Then
                    CommandFound = True
                    SuggestedCommands = SuggestedCommands & vbNewLine & Dr(1) & Space(40 - Len(Dr(1))) & Dr(9)
                End If 'here ends if cmdlevel = 6
            End If
            Dr.Close()
        End If 'here ends if i = 1


    End Sub
End Class
