' The help for the word after a space ("show ?") at the first to fourth word.
Imports System.Data.OleDb
Partial Public Class frmroutsim
    Inherits Form

    ''' <summary>
    ''' Resolves the first typed word against tblsublabcmds for the current prompt and device,
    ''' stores its row in tblind(0) and scmds(0), and then either descends to the second-level check
    ''' or lists the second-level help, depending on cmdlevel and the row's flag.
    ''' </summary>
    Private Sub checkthe_commandforhelp_infirstlevel(ByVal cmdtyped As String, ByVal docmdprompt As String, ByVal strdocmdtyped As String)


        Dim trycmd As String = ""
        Dim trycmdprompt As String
        Dim dr1 As OleDbDataReader
        Dim comm1 As OleDbCommand
        Dim count As Integer
        Dim user_inp_go As String
        ' Appending "%" turns the typed word into a prefix pattern, so an abbreviation such as
        ' "sh" becomes "sh%" and matches every command that starts with those letters.
        user_inp_go = cmdtyped + "%"

        ' The first branch uses the prompt passed in as docmdprompt and the second uses the form's
        ' own prompt, so the lookup is filtered by one prompt or the other. The branches differ
        ' only in which prompt is bound to the second parameter.
        If strdocmdtyped = "do" And prompt <> "#" And prompt <> ">" Then
            ' trycmd and trycmdprompt keep the chosen query and prompt so that the single-match
            ' branch can run exactly the same lookup again. dev_used_ind is joined into the text
            ' while the word and prompt are bound as positional "?" parameters, in the order they
            ' appear.
            trycmd = "SELECT * From tblsublabcmds WHERE command like ? and commandprompt = ? and ref = " & dev_used_ind & " order by command "
            trycmdprompt = If(docmdprompt, "")
            comm1 = New OleDbCommand("SELECT * From tblsublabcmds WHERE command like ? and commandprompt = ? and ref = " & dev_used_ind & " order by command ", con)
            comm1.Parameters.AddWithValue("?", user_inp_go)
            comm1.Parameters.AddWithValue("?", trycmdprompt)
            dr1 = comm1.ExecuteReader
        Else
            trycmd = "SELECT * From tblsublabcmds WHERE command like ? and commandprompt = ? and ref = " & dev_used_ind & " order by command "
            trycmdprompt = If(prompt, "")
            comm1 = New OleDbCommand("SELECT * From tblsublabcmds WHERE command like ? and commandprompt = ? and ref = " & dev_used_ind & " order by command ", con)
            comm1.Parameters.AddWithValue("?", user_inp_go)
            comm1.Parameters.AddWithValue("?", trycmdprompt)
            dr1 = comm1.ExecuteReader
        End If
        ' The rows are only counted here. The reader moves forward once, so the query is run again
        ' later to read the row it found.
        Do While dr1.Read
            count = count + 1
        Loop
        dr1.Close()

        ' With no match the method returns without changing CommandFound, SuggestedCommands,
        ' tblind or scmds.
        If count = 0 Then
            Exit Sub
        ElseIf count >= 2 Then
            ' A prefix that matches two or more rows is treated as ambiguous and gives no help,
            ' except for these three words, which are looked up again by exact name.
            If cmds(0) = "ip" Or cmds(0) = "dial" Or cmds(0) = "dialer" Then
                ' The exact match picks one row even when the prefix "ip%" also matches longer
                ' commands. Read's result is not checked, so this relies on a row named exactly
                ' cmds(0) existing for the prompt.
                comm1 = New OleDbCommand("SELECT * From tblsublabcmds WHERE command = ? and commandprompt = ? and ref = " & dev_used_ind & " order by command ", con)
                comm1.Parameters.AddWithValue("?", cmds(0))
                comm1.Parameters.AddWithValue("?", If(prompt, ""))
                dr1 = comm1.ExecuteReader
                dr1.Read()
                CommandFound = False
                tblind(0) = dr1.Item(0)
                ' In tblsublabcmds the key is column 0 and the stored command name is column 3.
                ' The deeper levels join on tblind(0) and use scmds(0).
                scmds(0) = dr1.Item(3)
                dr1.Close()
                ' cmdlevel counts the words before the one asking for help. A value above zero
                ' means a later word still has to be resolved, and zero means the help list for
                ' this word is wanted. This branch does not clear SuggestedCommands, so the listed
                ' rows are appended to what it already holds.
                If cmdlevel > 0 Then
                    checkthe_helpcommandin_seclevel1()
                Else
                    checkthe_helpcommandin_seclevel()
                End If
            End If

        Else
            If count = 1 Then
                ' This runs the same query as the counting pass and reads its only row.
                comm1 = New OleDbCommand(trycmd, con)
                comm1.Parameters.AddWithValue("?", user_inp_go)
                comm1.Parameters.AddWithValue("?", trycmdprompt)
                dr1 = comm1.ExecuteReader()
                dr1.Read()
                CommandFound = True
                scmds(0) = dr1.Item(3)
                tblind(0) = dr1.Item(0)


                ' Column 13 is a flag on the first-level row. When it is set and more words
                ' follow, the next level decides CommandFound. When it is set and this is the last
                ' word, the children are listed. When it is clear, nothing is shown.
                If dr1.Item(13) = True And cmdlevel > 0 Then
                    CommandFound = False
                    checkthe_helpcommandin_seclevel1()
                ElseIf (dr1.Item(13) = False) And cmdlevel = 0 Then
                ElseIf (dr1.Item(13) = True And cmdlevel = 0) Then
                    CommandFound = True
                    ' The list is cleared first so that only this command's children appear.
                    SuggestedCommands = ""
                    checkthe_helpcommandin_seclevel()
                ElseIf (dr1.Item(13) = False And cmdlevel > 0) Then
                End If
                dr1.Close()

            End If

        End If


    End Sub
    ''' <summary>
    ''' Builds the help text for every second-level entry whose ref equals tblind(0). It needs
    ''' tblind(0) to be set by the first-level check before it is called.
    ''' </summary>
    Private Sub checkthe_helpcommandin_seclevel()

        'For next level help deisplay
        Dim comm1 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim scmd As String
        Dim cmdhelp As String

        comm1 = New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds1 order by tblsublabcmds1.command ", con)
        dr1 = comm1.ExecuteReader

        Do While dr1.Read

            ' The whole table is read, sorted by command, and filtered here in code by comparing
            ' ref with tblind(0), instead of with a WHERE clause.
            If dr1.Item(1) = tblind(0) Then
                scmd = dr1.Item(0)
                cmdhelp = IIf(IsDBNull(dr1.Item(2)), "", dr1.Item(2))


                ' The end_cmd entry stands for ending the command, so it is shown as "carriage
                ' return".
                If scmd = "end_cmd" Then
                    scmd = "carriage return"
                End If

                ' Each entry goes on a new line with the name padded to 40 characters. "show" (4)
                ' gets 36 spaces, so the description starts at character 41. Space needs a count
                ' of zero or more, so this relies on names of at most 40 characters.
                SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(40 - Len(scmd)) & cmdhelp

            End If
        Loop
        dr1.Close()

    End Sub
    ''' <summary>
    ''' Resolves the second word, cmds(1), among the children of the first-level row tblind(0) for
    ''' the current device. It follows the same pattern of counting first, then reading, and then
    ''' either descending or listing.
    ''' </summary>
    Private Sub checkthe_helpcommandin_seclevel1()


        'seconddlevel(command.config-)

        Dim user_inp_go As String
        user_inp_go = cmds(1) + "%"

        Dim comm1 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim count As Integer
        ' The subquery limits the matches to rows whose ref is a tblsublabcmds index like
        ' tblind(0) on device dev_used_ind. The index and device are joined into the SQL text, and
        ' only the prefix is a parameter.
        comm1 = New OleDbCommand("SELECT * From tblsublabcmds1 WHERE tblsublabcmds1.command like ? and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & ") order by tblsublabcmds1.command ", con)
        comm1.Parameters.AddWithValue("?", user_inp_go)
        dr1 = comm1.ExecuteReader
        Do While dr1.Read
            count = count + 1
        Loop
        dr1.Close()
        ' If no literal word matches, the typed word may be a value for a placeholder entry, so
        ' control passes to the angle-bracket check.
        If count = 0 Then
            CommandFound = False
            anglebrac_checkin_seclevel()
        ElseIf count >= 2 Then
            ' An ambiguous prefix ends the lookup with no suggestions.
            Exit Sub
        Else
            If count = 1 Then
                '{{3]} {{4]}     ''Go Next level : means go to the thid level of command check
                CommandFound = True
                comm1 = New OleDbCommand("SELECT * From tblsublabcmds1 WHERE tblsublabcmds1.command like ? and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & ") order by tblsublabcmds1.command ", con)
                comm1.Parameters.AddWithValue("?", user_inp_go)
                dr1 = comm1.ExecuteReader
                dr1.Read()
                ' In tblsublabcmds1 the name is column 1 and the key is column 0, so scmds(1) and
                ' tblind(1) take the same roles that scmds(0) and tblind(0) have at the first
                ' level.
                scmds(1) = dr1.Item(1)
                tblind(1) = dr1.Item(0)
                ' Column 7 is the flag for this table and plays the role that column 13 plays at
                ' the first level. cmdlevel above 1 means the third word must still be resolved,
                ' and 1 means this word's children are wanted.
                If (dr1.Item(7) = True And cmdlevel > 1) Then
                    CommandFound = False
                    '{{ Then cmd is found on presnt level and next level help is prerssed so go to the next level sub comman (level 3) }}
                    checkthe_commandforhelp_inthirdlevel()

                ElseIf (dr1.Item(7) = False And cmdlevel = 1) Then

                    '{{ Then cmd is not found on the current level most probably gone for heplevel 3 so goto next level (that is level 2 )}}
                    '{{not possible so given an empty resolve do loop this dds exe}}
                ElseIf (dr1.Item(7) = True And cmdlevel = 1) Then
                    CommandFound = True
                    SuggestedCommands = ""
                    ' The third-level table is read in full and filtered by ref = tblind(1) in the
                    ' loop below.
                    comm1 = New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds2 order by tblsublabcmds2.command ", con)
                    Dim dr2 As OleDbDataReader
                    Dim scmd As String
                    Dim cmdhelp As String
                    dr2 = comm1.ExecuteReader

                    Do While dr2.Read

                        If dr2.Item(1) = tblind(1) Then
                            scmd = dr2.Item(0)
                            cmdhelp = IIf(IsDBNull(dr2.Item(2)), "", dr2.Item(2))


                            If scmd = "end_cmd" Then
                                scmd = "carriage return"
                            End If

                            ' Names here are padded to 45 characters, not 40, so "vlan" gets 41
                            ' spaces.
                            SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(45 - Len(scmd)) & cmdhelp

                        End If
                    Loop
                    dr2.Close()

                ElseIf (dr1.Item(7) = False And cmdlevel > 1) Then
                    '{{ cmd is not found on the prsnt level and next lvel help is pressesd so  so goto next level it will also be a next level }}
                    'and again go to the prnt level( goback)

                End If
                dr1.Close()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Resolves the third word, cmds(2), under the chain tblind(0), tblind(1) and device, and
    ''' either descends to the fourth level or lists the entries in tblsublabcmds3.
    ''' </summary>
    Private Sub checkthe_commandforhelp_inthirdlevel()


        Dim user_inp_go As String
        user_inp_go = cmds(2) + "%"

        Dim comm1 As OleDbCommand
        ' Two nested subqueries check that the second-level parent tblind(1) itself belongs under
        ' tblind(0) for this device before any third-level row is accepted.
        comm1 = New OleDbCommand("SELECT * From tblsublabcmds2 WHERE tblsublabcmds2.command like ? and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )) order by tblsublabcmds2.command ", con)
        comm1.Parameters.AddWithValue("?", user_inp_go)

        Dim dr1, dr2 As OleDbDataReader
        dr1 = comm1.ExecuteReader
        Dim count As Integer = 0
        Dim scmd As String
        Dim cmdhelp As String
        Do While dr1.Read
            count = count + 1
        Loop
        dr1.Close()
        ' When nothing matches, the placeholder check for this level runs. When two or more match,
        ' no help is given.
        If count = 0 Then
            anglebrac_checkin_thirdlevel()
        ElseIf count >= 2 Then
            Exit Sub
        Else
            If count = 1 Then
                CommandFound = True
                comm1 = New OleDbCommand("SELECT * From tblsublabcmds2 WHERE tblsublabcmds2.command like ? and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )) order by tblsublabcmds2.command ", con)
                comm1.Parameters.AddWithValue("?", user_inp_go)
                dr1 = comm1.ExecuteReader
                dr1.Read()
                ' scmds(2) and tblind(2) are what the fourth-level queries and the listing below
                ' depend on.
                scmds(2) = dr1.Item(1)
                tblind(2) = dr1.Item(0)
                ' Column 7 decides the branch again. cmdlevel above 2 descends, and 2 lists the
                ' children of tblind(2).
                If (dr1.Item(7) = True And cmdlevel > 2) Then
                    CommandFound = False
                    '{{Take it to the third level and then tto four and ask fo rnext level help}}
                    checkthe_commandforhelp_infourthlevel()


                ElseIf (dr1.Item(7) = False And cmdlevel = 2) Then
                ElseIf (dr1.Item(7) = True And cmdlevel = 2) Then
                    CommandFound = True
                    SuggestedCommands = ""
                    comm1 = New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds3 order by tblsublabcmds3.command ", con)

                    dr2 = comm1.ExecuteReader

                    Do While dr2.Read
                        If dr2.Item(1) = tblind(2) Then
                            scmd = dr2.Item(0)
                            cmdhelp = IIf(IsDBNull(dr2.Item(2)), "", dr2.Item(2))
                            If scmd = "end_cmd" Then
                                scmd = "carriage return"
                            End If

                            SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(45 - Len(scmd)) & cmdhelp
                        End If
                    Loop
                    dr2.Close()
                ElseIf (dr1.Item(7) = False And cmdlevel > 2) Then
                End If
                dr1.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles a third word that does not match any literal command. The candidate rows are the
    ''' placeholder entries, whose names begin with "&lt;", under the current parents.
    ''' </summary>
    Private Sub anglebrac_checkin_thirdlevel()

        ' "<%" matches every command that starts with an angle bracket. Because it is a fixed
        ' literal, it is placed directly into the SQL text.
        Dim user_inp_go As String = "<%"

        Dim comm1 As OleDbCommand
        comm1 = New OleDbCommand("SELECT * From tblsublabcmds2 WHERE tblsublabcmds2.command like '" & user_inp_go & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )) order by tblsublabcmds2.command ", con)


        Dim dr1 As OleDbDataReader
        dr1 = comm1.ExecuteReader
        Do While dr1.Read
            ' syntaxtblecheck is given the row's column 1 and the typed word. The first row for
            ' which it returns True is used.
            If syntaxtblecheck(dr1.Item(1), cmds(2)) = True Then
                CommandFound = True

                '{{ Now call the next level command check }}  [No need to check the command that is not there but check for command and go to the next level]
                If dr1.Item(7) = True And cmdlevel > 2 Then
                    CommandFound = False
                    tblind(2) = dr1.Item(0)
                    checkthe_commandforhelp_infourthlevel()

                End If

                If (dr1.Item(7) = True And cmdlevel = 2) Then
                    '{{ do the help of the presnt level and mark the cmdn found 
                    tblind(2) = dr1.Item(0)
                    CommandFound = True
                    comm1 = New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds3 order by tblsublabcmds3.command ", con)
                    Dim scmd As String
                    Dim cmdhelp As String

                    Dim dr2 As OleDbDataReader
                    dr2 = comm1.ExecuteReader
                    ' The list is cleared before it is filled. At this level the padding is 40,
                    ' the same as at the second level.
                    SuggestedCommands = ""
                    Do While dr2.Read

                        If dr2.Item(1) = tblind(2) Then
                            scmd = dr2.Item(0)
                            cmdhelp = IIf(IsDBNull(dr2.Item(2)), "", dr2.Item(2))
                            If scmd = "end_cmd" Then
                                scmd = "carriage return"
                            End If
                            SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(40 - Len(scmd)) & cmdhelp

                        End If
                    Loop
                    dr2.Close()

                    '{{ If level 3 is the presnt level then do the help on this level avoid level 4}}
                End If
                ' Only the first accepted placeholder row is used. The reader is closed here and
                ' the loop is left, so later candidates are ignored.
                dr1.Close()
                Exit Sub
            End If
        Loop
        ' Reaching this point means no placeholder accepted the word, and CommandFound is not
        ' changed.
        dr1.Close()
    End Sub
    ''' <summary>
    ''' Resolves the fourth word, cmds(3), in tblsublabcmds3 under the full chain of tblind(2),
    ''' tblind(1), tblind(0) and device. It then calls the fifth-level check or lists the entries in
    ''' tblsublabcmds4 whose ref is tblind(3).
    ''' </summary>
    Private Sub checkthe_commandforhelp_infourthlevel()

        Dim user_inp_go As String
        user_inp_go = cmds(3) + "%"


        Dim comm1 As OleDbCommand
        ' Each nested subquery checks one ancestor, so a row is accepted only if its whole path
        ' leads back to a first-level row for dev_used_ind.
        comm1 = New OleDbCommand("SELECT * From tblsublabcmds3 WHERE tblsublabcmds3.command like ? and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & "  ))) order by tblsublabcmds3.command ", con)
        comm1.Parameters.AddWithValue("?", user_inp_go)
        Dim dr1, dr2 As OleDbDataReader
        dr1 = comm1.ExecuteReader
        Dim count As Integer = 0
        Do While dr1.Read
            count = count + 1
        Loop
        dr1.Close()
        If count = 0 Then
            anglebrac_checkin_fourthlevel()
        ElseIf count >= 2 Then
            Exit Sub
        Else
            If count = 1 Then
                '{{ as count is non zero }}
                CommandFound = True
                comm1 = New OleDbCommand("SELECT * From tblsublabcmds3 WHERE tblsublabcmds3.command like ? and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & "  ))) order by tblsublabcmds3.command ", con)
                comm1.Parameters.AddWithValue("?", user_inp_go)
                dr1 = comm1.ExecuteReader
                dr1.Read()
                ' tblind(3) becomes the parent key for the fifth-level lookup or for the listing
                ' below.
                scmds(3) = dr1.Item(1)
                tblind(3) = dr1.Item(0)
                ' As at the other levels, a set flag with more words to come passes the decision
                ' on and clears CommandFound. With cmdlevel equal to 3, the children are listed.
                If (dr1.Item(7) = True And cmdlevel > 3) Then
                    CommandFound = False
                    checkthe_commandforhelp_infifthlevel()
                ElseIf (dr1.Item(7) = False And cmdlevel = 3) Then
                ElseIf (dr1.Item(7) = True And cmdlevel = 3) Then
                    CommandFound = True

                    SuggestedCommands = ""
                    ' The names are padded to 45 characters, the same as at the second and third
                    ' levels.
                    comm1 = New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds4 order by tblsublabcmds4.command ", con)
                    Dim scmd As String
                    Dim cmdhelp As String

                    dr2 = comm1.ExecuteReader

                    Do While dr2.Read
                        If dr2.Item(1) = tblind(3) Then
                            scmd = dr2.Item(0)
                            cmdhelp = IIf(IsDBNull(dr2.Item(2)), "", dr2.Item(2))
                            If scmd = "end_cmd" Then
                                scmd = "carriage return"
                            End If

                            SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(45 - Len(scmd)) & cmdhelp
                        End If
                    Loop
                    dr2.Close()

                ElseIf (dr1.Item(7) = False And cmdlevel > 3) Then
                End If
                dr1.Close()
            End If

        End If

    End Sub
    ''' <summary>
    ''' This is the placeholder fallback for the fourth word. It mirrors the third-level version,
    ''' but works one table deeper and stores the chosen row in tblind(3).
    ''' </summary>
    Private Sub anglebrac_checkin_fourthlevel()

        Dim user_inp_go As String
        user_inp_go = "<%"

        Dim comm1 As OleDbCommand
        'search in the third level herachy for the anglebrac
        comm1 = New OleDbCommand("SELECT * From tblsublabcmds3 WHERE tblsublabcmds3.command like '" & user_inp_go & "' and ref in(SELECT tblsublabcmds2.tbl_index From tblsublabcmds2 WHERE tblsublabcmds2.tbl_index  like '" & tblind(2) & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ))) order by tblsublabcmds3.command ", con)
        Dim dr1, dr2 As OleDbDataReader
        dr1 = comm1.ExecuteReader

        Do While dr1.Read
            ' The first placeholder row that syntaxtblecheck accepts for cmds(3) is used, and the
            ' rest are skipped by the Exit Sub below.
            If syntaxtblecheck(dr1.Item(1), cmds(3)) = True Then
                CommandFound = True
                If dr1.Item(7) = True And cmdlevel > 3 Then
                    tblind(3) = dr1.Item(0)
                    CommandFound = False
                    checkthe_commandforhelp_infifthlevel()

                End If
                If (dr1.Item(7) = True And cmdlevel = 3) Then
                    tblind(3) = dr1.Item(0)
                    CommandFound = True
                    comm1 = New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds4 order by tblsublabcmds4.command ", con)
                    Dim scmd As String
                    Dim cmdhelp As String
                    dr2 = comm1.ExecuteReader

                    SuggestedCommands = ""
                    Do While dr2.Read
                        If dr2.Item(1) = tblind(3) Then
                            scmd = dr2.Item(0)
                            cmdhelp = IIf(IsDBNull(dr2.Item(2)), "", dr2.Item(2))
                            If scmd = "end_cmd" Then
                                scmd = "carriage return"
                            End If
                            SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(40 - Len(scmd)) & cmdhelp
                        End If
                    Loop
                    dr2.Close()
                End If
                ' The reader is closed before leaving because the loop is abandoned early.
                dr1.Close()
                Exit Sub
            End If
        Loop
        dr1.Close()

    End Sub
End Class
