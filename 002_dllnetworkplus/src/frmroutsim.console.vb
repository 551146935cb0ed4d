''' <summary>
''' The console's keys, help lists, completion and layer 2 checks.
''' </summary>
Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    ' The routines take the key before its default action, as on Windows; Enter, "?" and space then
    ' get that action here (Enter as vbCrLf), since Mono's text box types Enter as a bare line
    ' feed. Tab, Ctrl+Z and Ctrl+^ are taken in KeyDown.
    Private Sub txtconsole_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtconsole.KeyPress
        Dim keyas As Integer = AscW(e.KeyChar)
        Dim keystr As String = ""
        ' An empty selection first: Mono's text box may otherwise fail to select the whole text for
        ' the routines' rewrites after the caret keys.
        txtconsole.SelectionLength = 0
        If (userpasscheck Or linepass) And keyas <> 13 And keyas <> 8 Then
            ' The typed character stays out of the box: the redraw shows a "*".
            e.Handled = True
            Call procto_passcheck(keyas)
        ElseIf moredisp And keyas <> 13 And keyas <> 63 Then
            Call procto_passcheck(keyas)
        ElseIf keyas = 13 Then
            keystr = vbCrLf
            Call procfor_keyasci13()
        ElseIf keyas = 63 Then
            keystr = "?"
            Call procfor_keyascii63()
        ElseIf keyas = 32 Then
            keystr = " "
            Call procfor_taborspcebarkeypressed()
        ElseIf keyas = 8 Then
            Call procforkeyascii8(keyas)
        ElseIf keyas = 120 And telsuspend Then
            e.Handled = True
            Call procforkeyascii120()
        End If
        If keystr <> "" Then
            e.Handled = True
            If txtconsole.ReadOnly = False Then
                txtconsole.SelectedText = keystr
            End If
        End If
    End Sub

    Private Sub txtconsole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtconsole.KeyDown
        ' A key swallowed by the KeyPress routines left the box read-only.
        txtconsole.ReadOnly = False
        txtconsole.SelectionLength = 0
        If e.KeyCode = Keys.Up Then
            Call condfor_moredisp_inkeydown_forupkey()
        ElseIf e.KeyCode = Keys.Down Then
            Call condfor_moredisp_inkeydown_downkey(e.KeyValue)
        ElseIf e.KeyCode = Keys.Right Then
            Call condfor_moredisp_inkeydown_frontkey(e.KeyValue)
        ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Then
            Call condfor_moredisp_inkeydown(e.KeyValue)
        ElseIf e.KeyCode = Keys.Tab Or (e.KeyCode = Keys.Z And e.Control) Then
            ' Taken here with no character after them: Mono's box types the Tab and undoes on Ctrl+Z
            ' at key down, and may drop their KeyPress.
            e.Handled = True
            e.SuppressKeyPress = True
            If userpasscheck Or linepass Or moredisp Then
            ElseIf e.KeyCode = Keys.Tab Then
                Dim before As String = txtconsole.Text
                Call procfor_taborspcebarkeypressed()
                ' A Tab that completed nothing types nothing; one that did is removed by the
                ' queued backspace.
                If txtconsole.Text <> before Then
                    txtconsole.SelectedText = vbTab
                End If
            Else
                Call procfor_keyascii26()
            End If
        ElseIf e.KeyCode = Keys.D6 And e.Control Then
            ' Ctrl+^ in a telnet session (no KeyPress comes for it under Mono): the x that follows
            ' returns to the first device.
            e.SuppressKeyPress = True
            telsuspend = (deviceused <> prevdevused)
        End If
    End Sub

    ' The caret goes back to the end of the prompt line.
    Private Sub txtconsole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtconsole.Click
        If Strings.Right(txtconsole.Text, 2) = vbCrLf Then
            txtconsole.SelectionStart = Len(txtconsole.Text) - 2
        Else
            txtconsole.SelectionStart = Len(txtconsole.Text)
        End If
        txtconsole.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' "?" on an empty line: the commands of the mode, as the lists of content_help2.
    ''' </summary>
    Private Sub helpdisplay1()
        Call helpdisplay2(prompt)
        helpdisp1 = False
        helpdisp = True
    End Sub

    ''' <summary>
    ''' The commands of the mode pmt ("do ?" lists those of "#"); helpdisp1 has the redraw retype
    ''' "do ".
    ''' </summary>
    Private Sub helpdisplay2(ByVal pmt As String)
        Dim cmdstr As String = ""
        Dim comm1 As New OleDbCommand("SELECT * From tblsublabcmds WHERE commandprompt = ? and ref = " & dev_used_ind & " order by command ", con)
        comm1.Parameters.AddWithValue("?", pmt)
        Dim dr1 As OleDbDataReader = comm1.ExecuteReader
        While dr1.Read
            cmdstr = cmdstr & vbNewLine & dr1(3) & Space(40 - Len(dr1(3))) & dr1(15)
        End While
        dr1.Close()
        outputdisp = True
        helpdisp1 = True
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = txtconsole.Text & cmdstr & vbNewLine & device & prompt
        SendKeys.Send("{UP}")
    End Sub

    ''' <summary>
    ''' Collapses runs of spaces to one; Nothing gives "".
    ''' </summary>
    Private Function Trim_spaces(ByVal s As String) As String
        If s Is Nothing Then
            Return ""
        End If
        Do While InStr(s, "  ") <> 0
            s = Replace(s, "  ", " ")
        Loop
        Return s
    End Function

    ''' <summary>
    ''' Does token fit the placeholder pattern: &lt;A.B.C.D&gt; an address, &lt;H.H.H&gt; a MAC
    ''' address, &lt;a-b&gt; a number in that range, also joined by "/" or "." (&lt;0-9/0-24&gt;,
    ''' &lt;0-9/0-9.1-4294967295&gt;); any other name (&lt;WORD&gt;, &lt;LINE&gt;) takes any word.
    ''' </summary>
    Private Function syntaxtblecheck(ByVal pattern As String, ByVal token As String) As Boolean
        Dim inner As String = Mid(pattern, 2, Len(pattern) - 2)
        Dim psep As String = ""
        Dim tsep As String = ""
        Dim pparts(), tparts(), range() As String
        Dim i As Integer
        If token = "" Then
            Return False
        ElseIf inner = "A.B.C.D" Or inner = "H.H.H" Then
            tparts = Split(token, ".")
            If UBound(tparts) <> Len(inner) \ 2 Then
                Return False
            End If
            For i = 0 To UBound(tparts)
                If inner = "H.H.H" And (Len(tparts(i)) < 1 Or Len(tparts(i)) > 4 Or tparts(i) Like "*[!0-9a-fA-F]*") Then
                    Return False
                ElseIf inner = "A.B.C.D" And (tparts(i) = "" Or tparts(i) Like "*[!0-9]*" Or Len(tparts(i)) > 3) Then
                    Return False
                ElseIf inner = "A.B.C.D" AndAlso CInt(tparts(i)) > 255 Then
                    Return False
                End If
            Next
            Return True
        ElseIf Not inner Like "#*-#*" Then
            Return True
        End If
        ' The "/" and "." must come in the same order in both.
        For i = 1 To Len(inner)
            If Mid(inner, i, 1) = "/" Or Mid(inner, i, 1) = "." Then psep = psep & Mid(inner, i, 1)
        Next
        For i = 1 To Len(token)
            If Mid(token, i, 1) = "/" Or Mid(token, i, 1) = "." Then tsep = tsep & Mid(token, i, 1)
        Next
        If psep <> tsep Then
            Return False
        End If
        pparts = Split(Replace(inner, "/", "."), ".")
        tparts = Split(Replace(token, "/", "."), ".")
        For i = 0 To UBound(pparts)
            range = Split(pparts(i), "-")
            If tparts(i) = "" Or tparts(i) Like "*[!0-9]*" Or Len(tparts(i)) > 10 Then
                Return False
            ElseIf CDbl(tparts(i)) < CDbl(range(0)) Or CDbl(tparts(i)) > CDbl(range(1)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' As anglebrac_checkin_thirdlevel, one level up: cmds(1) against the "&lt;" rows under
    ''' tblind(0).
    ''' </summary>
    Private Sub anglebrac_checkin_seclevel()
        Dim comm1 As New OleDbCommand("SELECT * From tblsublabcmds1 WHERE tblsublabcmds1.command like '<%' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & ") order by tblsublabcmds1.command ", con)
        Dim dr1 As OleDbDataReader = comm1.ExecuteReader
        Dim fits As Boolean = False
        Do While dr1.Read
            If syntaxtblecheck(dr1.Item(1), cmds(1)) = True Then
                fits = True
                Exit Do
            End If
        Loop
        If fits Then
            CommandFound = True
            tblind(1) = dr1.Item(0)
            If dr1.Item(7) = True And cmdlevel > 1 Then
                CommandFound = False
                dr1.Close()
                checkthe_commandforhelp_inthirdlevel()
            ElseIf dr1.Item(7) = True And cmdlevel = 1 Then
                dr1.Close()
                SuggestedCommands = ""
                Call list_nextlevelcmds(2)
            End If
        End If
        dr1.Close()
    End Sub

    ''' <summary>
    ''' As the fourth level's check, for cmds(4) in tblsublabcmds4, listing tblsublabcmds5.
    ''' </summary>
    Private Sub checkthe_commandforhelp_infifthlevel()
        Call checkthe_commandforhelp_inlevel(4)
    End Sub

    ''' <summary>
    ''' The help check for the word cmds(n) (n from 4 to 8) in tblsublabcmds(n), under the rows in
    ''' tblind(0) to tblind(n-1): a keyword that the word starts, else the first "&lt;" row it fits;
    ''' then the next level, or the list of tblsublabcmds(n+1) when help is asked here.
    ''' </summary>
    Private Sub checkthe_commandforhelp_inlevel(ByVal n As Integer)
        Dim count As Integer = 0
        Dim fits As Boolean = False
        Dim sqlstr As String = "SELECT * From tblsublabcmds" & n & " WHERE tblsublabcmds" & n & ".command like ? and ref in(" & refchain_sql(n) & ") order by tblsublabcmds" & n & ".command "
        Dim comm1 As New OleDbCommand(sqlstr, con)
        comm1.Parameters.AddWithValue("?", cmds(n) & "%")
        Dim dr1 As OleDbDataReader = comm1.ExecuteReader
        Do While dr1.Read
            count = count + 1
        Loop
        dr1.Close()
        If count >= 2 Then
            Exit Sub
        End If
        comm1 = New OleDbCommand(sqlstr, con)
        comm1.Parameters.AddWithValue("?", If(count = 1, cmds(n) & "%", "<%"))
        dr1 = comm1.ExecuteReader
        Do While dr1.Read
            If count = 1 OrElse syntaxtblecheck(dr1.Item(1), cmds(n)) Then
                fits = True
                Exit Do
            End If
        Loop
        If fits Then
            CommandFound = True
            If count = 1 Then
                scmds(n) = dr1.Item(1)
            End If
            tblind(n) = dr1.Item(0)
            If dr1.Item(7) = True And cmdlevel > n And n < 8 Then
                CommandFound = False
                dr1.Close()
                Call checkthe_commandforhelp_inlevel(n + 1)
            ElseIf dr1.Item(7) = True And cmdlevel = n Then
                dr1.Close()
                SuggestedCommands = ""
                Call list_nextlevelcmds(n + 1)
            End If
        End If
        dr1.Close()
    End Sub

    ' The children of the row in tblind(n-1) into SuggestedCommands.
    Private Sub list_nextlevelcmds(ByVal n As Integer)
        Dim scmd As String
        Dim comm1 As New OleDbCommand("SELECT command,ref,commanddesc From tblsublabcmds" & n & " where ref = ? order by command ", con)
        comm1.Parameters.AddWithValue("?", tblind(n - 1))
        Dim dr2 As OleDbDataReader = comm1.ExecuteReader
        Do While dr2.Read
            scmd = dr2.Item(0)
            If scmd = "end_cmd" Then
                scmd = "carriage return"
            End If
            SuggestedCommands = SuggestedCommands + vbCrLf & scmd & Space(40 - Len(scmd)) & IIf(IsDBNull(dr2.Item(2)), "", dr2.Item(2))
        Loop
        dr2.Close()
    End Sub

    ' The subquery of the rows in tblind(0) to tblind(n-1) for the device, as the levels' queries
    ' nest it.
    Private Function refchain_sql(ByVal n As Integer) As String
        Dim k As Integer
        Dim chain As String = "select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind
        For k = 1 To n - 1
            chain = "SELECT tblsublabcmds" & k & ".tbl_index From tblsublabcmds" & k & " WHERE tblsublabcmds" & k & ".tbl_index like '" & tblind(k) & "' and ref in(" & chain & ")"
        Next
        Return chain
    End Function

    ' The rows of level k (the mode's commands of the device for 0, else the children of
    ' tblind(k-1)) whose command is like pattern: tbl_index, command, commanddesc.
    Private Function cmdrows_atlevel(ByVal k As Integer, ByVal pattern As String) As DataTable
        Dim dt As New DataTable
        Dim da As OleDbDataAdapter
        If k = 0 Then
            da = New OleDbDataAdapter("SELECT tbl_index, command, commanddesc From tblsublabcmds WHERE command like ? and command <> 'end_cmd' and commandprompt = ? and ref = " & dev_used_ind & " order by command", con)
            da.SelectCommand.Parameters.AddWithValue("?", pattern)
            da.SelectCommand.Parameters.AddWithValue("?", prompt)
        Else
            da = New OleDbDataAdapter("SELECT tbl_index, command, commanddesc From tblsublabcmds" & k & " WHERE command like ? and command <> 'end_cmd' and ref = " & tblind(k - 1) & " order by command", con)
            da.SelectCommand.Parameters.AddWithValue("?", pattern)
        End If
        da.Fill(dt)
        Return dt
    End Function

    ' Resolves the typed word at level k into tblind(k): the keyword typed in full, else the only
    ' keyword it starts, else the first "<" row it fits.
    Private Function resolve_cmdword(ByVal k As Integer, ByVal word As String) As Boolean
        Dim found As DataRow = Nothing
        Dim count As Integer = 0
        For Each row As DataRow In cmdrows_atlevel(k, word & "%").Rows
            If StrComp(row(1), word, CompareMethod.Text) = 0 Then
                tblind(k) = row(0)
                Return True
            End If
            count = count + 1
            found = row
        Next
        If count = 1 Then
            tblind(k) = found(0)
            Return True
        ElseIf count = 0 Then
            For Each row As DataRow In cmdrows_atlevel(k, "<%").Rows
                If syntaxtblecheck(row(1), word) Then
                    tblind(k) = row(0)
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Tab or space: cmd_left becomes the keyword that the last typed word completes to,
    ''' "Ambigiuos Command" when it starts several, "identifier" when it fits a placeholder, else
    ''' "Command not found".
    ''' </summary>
    Private Sub commandcomplete(ByVal cmdstr As String)
        Dim words() As String = Split(cmdstr, " ")
        Dim n As Integer = UBound(words)
        Dim k As Integer
        Dim rows As DataTable
        If n > 9 Then
            Exit Sub
        End If
        For k = 0 To n - 1
            If Not resolve_cmdword(k, words(k)) Then
                cmd_left = "Command not found"
                Exit Sub
            End If
        Next
        rows = cmdrows_atlevel(n, words(n) & "%")
        For Each row As DataRow In rows.Rows
            If StrComp(row(1), words(n), CompareMethod.Text) = 0 Then
                cmd_left = row(1)
                Exit Sub
            End If
        Next
        If rows.Rows.Count = 1 Then
            cmd_left = rows.Rows(0)(1)
        ElseIf rows.Rows.Count > 1 Then
            cmd_left = "Ambigiuos Command"
        ElseIf resolve_cmdword(n, words(n)) Then
            cmd_left = "identifier"
        Else
            cmd_left = "Command not found"
        End If
    End Sub

    ''' <summary>
    ''' As proctolist_availablecmds, for the last of several words: the keywords that it starts
    ''' under the words before it.
    ''' </summary>
    Private Sub proctolist_availablecmds1(ByVal cmdstr As String)
        Dim words() As String = Split(cmdstr, " ")
        Dim n As Integer = UBound(words)
        Dim k As Integer
        Dim cmdstr1 As String = "Possible completions"
        For k = 0 To n - 1
            If Not resolve_cmdword(k, words(k)) Then
                Exit Sub
            End If
        Next
        For Each row As DataRow In cmdrows_atlevel(n, words(n) & "%").Rows
            cmdstr1 = cmdstr1 & vbCrLf & row(1) & Space(20 - Len(row(1))) & row(2)
        Next
        cmd_help = cmdstr1
        outputdisp = True
        helpdisp = True
    End Sub

    ''' <summary>
    ''' Leaving an ISDN interface: its layer 2 state, the encapsulation set on it ("UA" for none),
    ''' goes to l2_isdn of its routing rows.
    ''' </summary>
    Private Sub L2isdn_check()
        Call procto_setl2state("l2_isdn")
    End Sub

    ''' <summary>
    ''' Leaving a serial interface or a subinterface: as L2isdn_check, into l2_frame; a
    ''' subinterface has the encapsulation of its interface.
    ''' </summary>
    Private Sub L2frame_check()
        Call procto_setl2state("l2_frame")
    End Sub

    Private Sub procto_setl2state(ByVal l2col As String)
        Dim intname As String = Split(interface_type, ".")(0)
        Dim encap As String = "UA"
        Dim cmd As New OleDbCommand("SELECT int_det.encapsulation FROM int_device INNER JOIN int_det ON int_device.int_index = int_det.ref where int_device.dev_name = ? and int_det.int_name = ?", con)
        cmd.Parameters.AddWithValue("?", deviceused)
        cmd.Parameters.AddWithValue("?", intname)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.Read() AndAlso Not IsDBNull(dr(0)) AndAlso dr(0) <> "" Then
            encap = dr(0)
        End If
        dr.Close()
        For Each tbls As String() In New String()() {New String() {riptbl, rdevtble}, New String() {osiptbl, osdevtble}, New String() {eiiptbl, eidevtble}}
            cmd = New OleDbCommand("UPDATE " & tbls(0) & " SET " & l2col & " = ? WHERE int_name = ? and ref in (select dev_no from " & tbls(1) & " where dev_name = ?)", con)
            cmd.Parameters.AddWithValue("?", encap)
            cmd.Parameters.AddWithValue("?", interface_type)
            cmd.Parameters.AddWithValue("?", deviceused)
            cmd.ExecuteNonQuery()
        Next
    End Sub
End Class
