' Ctrl+Z, "?" and the help lists; the help for a partly typed word at the first to third word.
Imports System.Data.OleDb
Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Ctrl+Z. At any of the listed configuration prompts it runs the layer-2 check that
    ''' fits the current interface, drops back to the "#" prompt, clears the interface state, and
    ''' writes the configuration message and a fresh prompt line. At any other prompt it only makes
    ''' the console read-only.
    ''' </summary>
    Private Sub procfor_keyascii26()
        If prompt = "(config)#" Or prompt = "(config-if)#" Or prompt = "(config-router)#" Or prompt = "(config-line)#" Or prompt = "(config-subif)#" Or prompt = "(config-controller)#" Or prompt = "(config-ext-nacl)#" Or prompt = "(vlan)#" Then
            If prompt = "(config-if)#" And InStr(interface_type, "IsdnBri") <> 0 And Not dev_used_ind = 2 Then
                L2isdn_check()
            End If
            ' And binds tighter than Or, so this reads as (config-if on a serial interface with
            ' dev_used_ind not 2) or any config-subif prompt. A subinterface prompt therefore
            ' always reaches L2frame_check.
            If prompt = "(config-if)#" And InStr(interface_type, "serial") <> 0 And Not dev_used_ind = 2 Or prompt = "(config-subif)#" Then
                L2frame_check()
            End If
            ctrlz = True
            int_port = ""
            prompt = "#"
            ifacetype = "nill"
            interface_type = ""
            response = "%SYS-5-CONFIG_I: Configured from console by console"
            txtconsole.SelectionStart = 0
            ' prompt is already "#" here, so the new last line ends in device & "#". Selecting the
            ' whole text and assigning SelectedText replaces the console contents in one step.
            Dim str As String = txtconsole.Text & response & vbNewLine & device & prompt
            response = "nill"
            txtconsole.SelectionLength = Len(txtconsole.Text)
            SendKeys.Send("{END}")
            txtconsole.SelectedText = str
        Else
            txtconsole.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Handles "?". While a password is pending it only locks the console. While paged output is
    ''' waiting it ends the paging and shows a new prompt. Otherwise it takes the text typed after
    ''' the prompt and passes it to helpdisplay1 when it is empty, or to content_help2 when it is
    ''' not.
    ''' </summary>
    Private Sub procfor_keyascii63()
        Dim str As String = ""
        If userpasscheck Or linepass Then
            txtconsole.ReadOnly = True
        Else
            If moredisp = True Then
                lineno = 19
                moredisp = False
                txtconsole.SelectionStart = 0
                ' Everything but the last 10 characters of the console is kept, and a new device &
                ' prompt line is appended.
                txtconsole.SelectionLength = Len(txtconsole.Text) - 10
                str = txtconsole.SelectedText & vbNewLine & device & prompt
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = str
                ctrlz = True
                SendKeys.Send("{BACKSPACE}")
            Else
                Dim i As Integer
                Dim lenq As Integer
                Dim strParts() As String
                ' The query is the last line minus the device name and prompt. When the text ends
                ' in a newline, Split leaves an empty last element, so the line before it is used.
                ' Example: device "Router", prompt "#" and line "Router#sh ip" give lenq = 12 - 6
                ' - 1 = 5 and query_rec "sh ip".
                strParts = Split(txtconsole.Text, vbNewLine)
                i = UBound(strParts)
                If strParts(i) <> "" Then
                    lenq = Len(strParts(i)) - Len(device) - Len(prompt)
                    query_rec = Microsoft.VisualBasic.Right(strParts(i), lenq)
                Else
                    lenq = Len(strParts(i - 1)) - Len(device) - Len(prompt)
                    query_rec = Microsoft.VisualBasic.Right(strParts(i - 1), lenq)
                End If
                If query_rec = "" Then
                    PreviousHistoryIndex = HistoryIndex - 1
                    hisd = 1
                    Call helpdisplay1()
                    GoTo end_proc
                End If
                hisd = 1
                PreviousHistoryIndex = HistoryIndex - 1
                Call content_help2(query_rec)
            End If
' Every path except the password one ends here, so HelpShown is set after paging, after an empty
' query and after content_help2 alike.
end_proc:
            HelpShown = True

        End If

    End Sub
    ''' <summary>
    ''' Builds help in one of two modes, chosen by whether the query ends in a space. With a
    ''' trailing space it lists what may follow the complete words; without one it lists completions
    ''' of the last partial word. The level searches leave their results in SuggestedCommands,
    ''' CommandFound, scmds and tblind, which display_listof_commands_atdifflevel then writes out.
    ''' </summary>
    Private Sub content_help2(ByVal Command As String)
        Dim i As Integer
        Dim cmdr1 As String = ""
        Dim cmdr2 As String = ""
        Dim cmd As String()
        ReDim cmd(0)
        Dim cmdr3 As String()
        For i = 0 To UBound(scmds)
            scmds(i) = ""
        Next
        CommandFound = False
        i = 0
        Dim lLoc1 As Integer
        Dim lLoc2 As Integer
        Dim sTemp As String
        ' The last space's position equals the length only when the query ends in a space. With no
        ' space at all InStrRev gives 0, so a single partial word takes the Else branch.
        lLoc1 = InStrRev(Command, " ")
        lLoc2 = Len(Command)
        sTemp = ""
        If lLoc1 = lLoc2 Then
            spacedisp = True
            ' Split keeps the trailing empty element, so cmdlevel is the index of the last
            ' complete word. For example, "show ip " gives "show", "ip", "" and cmdlevel 1.
            cmds = Split(Command, " ")
            cmdr3 = Split(Command, " ")
            cmd = Split(Command, " ")
            i = UBound(cmds)
            cmdlevel = UBound(cmds) - 1
            If cmdlevel = 0 And cmd(0) = "do" And prompt <> "#" And prompt <> ">" Then
                cmdr1 = "#"
                Call helpdisplay2(cmdr1)
                Exit Sub
            ElseIf cmdlevel > 0 And cmd(0) = "do" And prompt <> "#" And prompt <> ">" Then
                cmdr1 = "#"
                Dim j As Integer
                For j = 1 To UBound(cmds)
                    cmdr2 = cmdr2 & cmds(j) & " "
                Next
                cmdr2 = Trim(cmdr2)
                cmdr2 = Trim_spaces(cmdr2)
                Command = cmdr2
                cmds = Split(Command, " ")
                cmdr3 = Split(Command, " ")
                i = UBound(cmds)
                cmdlevel = UBound(cmds)
            End If
            ' Only levels up to 8 are searched here, and up to 9 in the partial-word branch.
            ' Deeper queries reach the display with no matches.
            If cmdlevel <= 8 Then
                Dim cmday As String
                cmday = cmdr3(0)
                Call checkthe_commandforhelp_infirstlevel(cmday, cmdr1, cmd(0))
            End If
        Else
            cmds = Split(Command, " ")
            cmdr3 = Split(Command, " ")
            i = UBound(cmds)
            cmdlevel = UBound(cmds)
            Dim lencmd As Integer
            lencmd = Len(cmds(cmdlevel))
            If cmdlevel <= 9 Then
                Dim cmday As String
                ' The "%" makes the first word a LIKE prefix pattern, and cmdlevel is the partial
                ' word's index, so "sh i" searches "sh%" with cmdlevel 1.
                cmday = cmdr3(0) & "%"
                Call checkthe_commandforhelp_infirstlevel_withoutspace(cmday)
            End If
        End If
        ' The display runs even when nothing matched. In the partial-word branch cmd still holds
        ' its single unset element from ReDim, so the "do" output is only possible after a
        ' trailing space.
        Call display_listof_commands_atdifflevel(cmd(0))
    End Sub
    ''' <summary>
    ''' Turns SuggestedCommands into the visible list and rewrites the console with it plus a new
    ''' prompt line. Each entry was appended with a leading vbNewLine, so element 0 of the split is
    ''' empty and rebuilding from element 1 drops that blank line. Any "end_cmd" entry is shown as
    ''' "&lt;carriage return&gt;".
    ''' </summary>
    Private Sub display_listof_commands_atdifflevel(ByVal strdocmd As String)
        ' A match that added no entries means the typed words are complete, so "<carriage return>"
        ' is offered.
        If CommandFound = True And SuggestedCommands = "" Then
            spacedisp = False
            SuggestedCommands = SuggestedCommands & vbNewLine & "<carriage return>"
        End If
        Dim strParts() As String
        Dim strPart As String
        Dim i As Integer
        If SuggestedCommands <> "" Then
            strParts = Split(SuggestedCommands, vbNewLine)
            If strParts(1) = "end_cmd" Then
                SuggestedCommands = "<carriage return>"
            Else
                SuggestedCommands = strParts(1)
            End If
            For i = 2 To UBound(strParts)
                strPart = strParts(i)
                If strPart = "end_cmd" Then
                    strPart = "<carriage return>"
                Else
                    strPart = strParts(i)
                End If
                SuggestedCommands = SuggestedCommands & vbNewLine & strPart
            Next
        End If
        Dim cmdstr As String
        cmdstr = txtconsole.Text & vbNewLine & SuggestedCommands
        outputdisp = True
        ' After "do" help the prompt line is retyped as "do " plus the first word of the rebuilt
        ' cmds. doconthlp and cont_help1 record which form was shown.
        If strdocmd = "do" Then
            cmdstr = cmdstr & vbNewLine & device & prompt & "do " & cmds(0)
            doconthlp = True
            cont_help1 = False
        Else
            cmdstr = cmdstr & vbNewLine & device & prompt
            doconthlp = False
            cont_help1 = True
        End If
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = cmdstr
        SendKeys.Send("{UP}")
        SuggestedCommands = ""
    End Sub
    ''' <summary>
    ''' Searches the first-level commands in tblsublabcmds for the current prompt and device. The
    ''' query runs once only to count rows and again to use them. No match adds nothing, and one
    ''' match is stored in scmds(0) and tblind(0). Several matches are listed only when this is the
    ''' last word.
    ''' </summary>
    Private Sub checkthe_commandforhelp_infirstlevel_withoutspace(ByVal cmdtyped As String)
        Dim k As Integer
        ' command and prompt use ? markers, which OleDb binds by position, so the AddWithValue
        ' calls must keep the markers' order.
        Dim sqlstr As String = "SELECT * From tblsublabcmds WHERE command like ? and commandprompt = ? and ref = " & dev_used_ind & " order by tblsublabcmds.command "
        Dim cmds1 As New OleDbCommand(sqlstr, con)
        cmds1.Parameters.AddWithValue("@command", cmdtyped)
        cmds1.Parameters.AddWithValue("@prompt", prompt)
        Dim dr As OleDbDataReader
        dr = cmds1.ExecuteReader()

        k = 0
        While dr.Read
            k = k + 1
        End While
        dr.Close()
        If k = 0 Then
        ElseIf k >= 2 Then
            ' Each match is listed as column 3 padded to 40 characters, then column 15. For
            ' example, "show" gets 36 spaces, so its text starts in column 41.
            If cmdlevel = 0 Then
                CommandFound = True
                cmds1 = New OleDbCommand(sqlstr, con)
                cmds1.Parameters.AddWithValue("@command", cmdtyped)
                cmds1.Parameters.AddWithValue("@prompt", prompt)
                dr = cmds1.ExecuteReader()
                While dr.Read
                    SuggestedCommands = SuggestedCommands & vbNewLine & dr(3) & Space(40 - Len(dr(3))) & dr(15)
                End While
                dr.Close()
            ElseIf cmdlevel > 0 Then
                ' When more words follow an ambiguous first word, only "ip" is carried on, through
                ' an exact lookup that supplies tblind(0).
                If cmds(0) = "ip" Then
                    sqlstr = "SELECT * From tblsublabcmds WHERE command = 'ip' and commandprompt = ? and ref = " & dev_used_ind & " order by tblsublabcmds.command  "
                    Dim dr1 As OleDbDataReader
                    cmds1 = New OleDbCommand(sqlstr, con)
                    cmds1.Parameters.AddWithValue("@prompt", prompt)
                    dr1 = cmds1.ExecuteReader()
                    dr1.Read()
                    CommandFound = True
                    tblind(0) = dr1(0)
                    dr1.Close()
                    Call checkthe_commandforhelp_inseclevel_withoutspace()
                Else
                End If
            End If
        ElseIf k = 1 Then
            CommandFound = True
            cmds1 = New OleDbCommand(sqlstr, con)
            cmds1.Parameters.AddWithValue("@command", cmdtyped)
            cmds1.Parameters.AddWithValue("@prompt", prompt)
            dr = cmds1.ExecuteReader()
            dr.Read()
            scmds(0) = dr(3)
            tblind(0) = dr(0)
            ' When column 13 is True and more words follow, CommandFound is reset so that only a
            ' match at the next level sets it again.
            If dr(13) = True And cmdlevel > 0 Then
                CommandFound = False
                Call checkthe_commandforhelp_inseclevel_withoutspace()
            ElseIf dr(13) = False And cmdlevel > 0 Then
            ElseIf cmdlevel = 0 Then
                CommandFound = True
                SuggestedCommands = SuggestedCommands & vbNewLine & dr(3) & Space(40 - Len(dr(3))) & dr(15)
            End If
            dr.Close()
        End If
    End Sub
    ''' <summary>
    ''' Second level: matches cmds(1) as a prefix against tblsublabcmds1 rows whose ref is the
    ''' tblind(0) chosen at the first level for this device. It repeats the count-then-reread
    ''' pattern. Column 1 is the name, 9 the text, 7 the flag for going deeper, and 0 the index kept
    ''' in tblind(1).
    ''' </summary>
    Private Sub checkthe_commandforhelp_inseclevel_withoutspace()
        Dim k As Integer
        Dim cmdtype As String
        cmdtype = cmds(1) & "%"
        Dim sqlstr As String = "SELECT * From tblsublabcmds1 WHERE tblsublabcmds1.command like ? and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ) order by tblsublabcmds1.command "
        Dim cmds2 As New OleDbCommand(sqlstr, con)
        cmds2.Parameters.AddWithValue("@command", cmdtype)
        Dim dr As OleDbDataReader
        dr = cmds2.ExecuteReader()
        While dr.Read
            k = k + 1
        End While
        dr.Close()
        If k = 0 Then
            ' With no name match, the word is tried against this level's "<" entries instead.
            GoTo angleconbrakcheck
        ElseIf k >= 2 Then
            If cmdlevel = 1 Then
                CommandFound = True
                cmds2 = New OleDbCommand(sqlstr, con)
                cmds2.Parameters.AddWithValue("@command", cmdtype)
                dr = cmds2.ExecuteReader()
                While dr.Read
                    SuggestedCommands = SuggestedCommands & vbNewLine & dr(1) & Space(40 - Len(dr(1))) & dr(9)
                End While
                dr.Close()
            ElseIf cmdlevel > 1 Then
            End If
        ElseIf k = 1 Then
            CommandFound = True
            cmds2 = New OleDbCommand(sqlstr, con)
            cmds2.Parameters.AddWithValue("@command", cmdtype)
            dr = cmds2.ExecuteReader()
            dr.Read()
            scmds(1) = dr(1)
            tblind(1) = dr(0)
            If dr(7) = True And cmdlevel > 1 Then
                CommandFound = False
                Call checkthe_commandforhelp_inthirdlevel_withoutspace()
            ElseIf dr(7) = False And cmdlevel > 1 Then
            ElseIf cmdlevel = 1 Then
                CommandFound = True
                SuggestedCommands = SuggestedCommands & vbNewLine & dr(1) & Space(40 - Len(dr(1))) & dr(9)
            End If
            dr.Close()
        End If
        Exit Sub

angleconbrakcheck:
        Call anglebrac_checkin_seclevel_forwithoutspace()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Each second-level entry whose command starts with "&lt;" is checked against the typed word
    ''' by syntaxtblecheck. The first accepted one is used, the reader is closed and the method
    ''' ends, so later entries are never tried.
    ''' </summary>
    Private Sub anglebrac_checkin_seclevel_forwithoutspace()
        Dim pattern As String
        pattern = "<%"
        CommandFound = False
        Dim cmds2 As New OleDbCommand("SELECT * From tblsublabcmds1 WHERE command like '" & pattern & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " ) order by tblsublabcmds1.command ", con)
        Dim dr As OleDbDataReader
        dr = cmds2.ExecuteReader()
        While dr.Read
            If syntaxtblecheck(dr(1), cmds(1)) = True Then
                CommandFound = True
                ' If more words follow and column 7 is True, this entry becomes tblind(1) and the
                ' search continues at the third level.
                If dr(7) = True And cmdlevel > 1 Then
                    tblind(1) = dr(0)
                    CommandFound = False
                    Call checkthe_commandforhelp_inthirdlevel_withoutspace()
                End If
                If cmdlevel = 1 Then
                    SuggestedCommands = SuggestedCommands & vbNewLine & dr(1) & Space(40 - Len(dr(1))) & dr(9)
                End If
                If dr(7) = False And cmdlevel > 1 Then
                End If
                dr.Close()
                Exit Sub
            End If
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' Third level: the same steps as the second, for cmds(2) against tblsublabcmds2 rows whose ref
    ''' chain leads through tblind(1) and tblind(0) to the device. A single match with column 7 True
    ''' and more words continues at the fourth level.
    ''' </summary>
    Private Sub checkthe_commandforhelp_inthirdlevel_withoutspace()
        Dim k As Integer
        Dim cmdtype As String
        cmdtype = cmds(2) & "%"
        Dim cmds2 As OleDbCommand
        Dim dr As OleDbDataReader
        Dim sqlstr As String
        sqlstr = "SELECT * From tblsublabcmds2 WHERE tblsublabcmds2.command like ? and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )) order by tblsublabcmds2.command "
        cmds2 = New OleDbCommand(sqlstr, con)
        cmds2.Parameters.AddWithValue("@command", cmdtype)
        dr = cmds2.ExecuteReader()
        While dr.Read
            k = k + 1
        End While
        dr.Close()
        If k = 0 Then
            GoTo angleconbrakcheck
        ElseIf k >= 2 Then
            If cmdlevel = 2 Then
                CommandFound = True
                cmds2 = New OleDbCommand(sqlstr, con)
                cmds2.Parameters.AddWithValue("@command", cmdtype)
                dr = cmds2.ExecuteReader()
                While dr.Read
                    SuggestedCommands = SuggestedCommands & vbNewLine & dr(1) & Space(40 - Len(dr(1))) & dr(9)
                End While
                dr.Close()
            ElseIf cmdlevel > 2 Then
            End If
        ElseIf k = 1 Then
            CommandFound = True
            cmds2 = New OleDbCommand(sqlstr, con)
            cmds2.Parameters.AddWithValue("@command", cmdtype)
            dr = cmds2.ExecuteReader()
            dr.Read()
            scmds(2) = dr(1)
            tblind(2) = dr(0)
            If dr(7) = True And cmdlevel > 2 Then
                CommandFound = False
                Call checkthe_commandforhelp_infourthlevel_withoutspace()
            ElseIf dr(7) = False And cmdlevel > 2 Then
            ElseIf cmdlevel = 2 Then
                CommandFound = True
                SuggestedCommands = SuggestedCommands & vbNewLine & dr(1) & Space(40 - Len(dr(1))) & dr(9)
            End If
            dr.Close()
        End If
        Exit Sub

angleconbrakcheck:
        Call anglebrac_checkin_thirdlevel_forwithoutspace()
        Exit Sub
    End Sub
    ''' <summary>
    ''' The third-level "&lt;" check. The first entry syntaxtblecheck accepts for cmds(2) is listed
    ''' when it is the last word. Otherwise, with column 7 True, it is stored in tblind(2) for the
    ''' fourth level.
    ''' </summary>
    Private Sub anglebrac_checkin_thirdlevel_forwithoutspace()
        Dim pattern As String
        pattern = "<%"
        CommandFound = False
        Dim cmds2 As New OleDbCommand("SELECT * From tblsublabcmds2 WHERE tblsublabcmds2.command like '" & pattern & "' and ref in(SELECT tblsublabcmds1.tbl_index  From tblsublabcmds1 WHERE tblsublabcmds1.tbl_index like '" & tblind(1) & "' and ref in(select tblsublabcmds.tbl_index from tblsublabcmds where tblsublabcmds.tbl_index like '" & tblind(0) & "' and tblsublabcmds.ref = " & dev_used_ind & " )) order by tblsublabcmds2.command ", con)
        Dim dr As OleDbDataReader = cmds2.ExecuteReader()
        While dr.Read
            If syntaxtblecheck(dr(1), cmds(2)) = True Then
                CommandFound = True
                If dr(7) = True And cmdlevel > 2 Then
                    tblind(2) = dr(0)
                    CommandFound = False
                    Call checkthe_commandforhelp_infourthlevel_withoutspace()
                End If
                If cmdlevel = 2 Then
                    SuggestedCommands = SuggestedCommands & vbNewLine & dr(1) & Space(40 - Len(dr(1))) & dr(9)
                End If
                If dr(7) = False And cmdlevel > 2 Then
                End If
                dr.Close()
                Exit Sub
            End If
        End While
        dr.Close()

    End Sub
End Class
