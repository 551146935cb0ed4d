' Tab and space completion, Backspace, password keys, Ctrl+^ x and Enter, and the console
' output of a command.
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    '------------------PROCEDURE TO PROCESS CONDITIONS FOR TAB OR SPACEBAR KEY PRESSED----
    Private Sub procfor_taborspcebarkeypressed()
        ' Works on the last console line only. It takes the text typed after the device name and
        ' prompt, calls commandcomplete and then reads cmd_left. It then either writes the rest of
        ' the word into the console or, for an ambiguous prefix, prints the list of matches
        ' followed by a fresh prompt line that repeats what was typed.
        Dim buffer_str As String
        Dim cmdstr As String
        Dim cmdstr1 As String
        Dim lines() As String
        Dim strng() As String

        '------PICKING ON LAST LINE WHERE USER ENTERS THE COMMAND--------
        lines = Split(txtconsole.Text, vbCrLf)
        ' When the console text ends with a line break, Split yields an empty last element, so the
        ' line being typed is the one before it.
        If lines(UBound(lines)) <> "" Then
            buffer_str = lines(UBound(lines))
        Else
            buffer_str = lines(UBound(lines) - 1)
        End If
        '------GETTING THE COMMAND THAT IS TYPED PARTIALLY---------------
        If InStr(buffer_str, prompt) <> 0 Then
            ' Cuts off the device name and prompt by length. With device "Router", prompt "#" and
            ' the line "Router#sh ver" (13 characters), it keeps the rightmost 13 - 6 - 1 = 6
            ' characters, "sh ver". A line without the prompt gives no command, and the method
            ' returns at the empty check below.
            cmdstr = Strings.Right(buffer_str, Len(buffer_str) - Len(device) - Len(prompt))
        Else
            cmdstr = ""
        End If

        cmdstr = Trim(cmdstr)
        cmdstr = Trim_spaces(cmdstr)

        '---------PUTTING THE COMMAND TYPED PARTIALLY IN A VARIABLE----------
        cmdstr1 = cmdstr
        If cmdstr = "" Then
            Exit Sub
        End If

        '------PUTTING THE WHOLE COMMAND STRING INTO AN ARRAY------------
        strng = Split(cmdstr)
        ' Cleared before the call so that a value left from an earlier key press is not read as
        ' this call's result. The checks below treat "Command not found", "Ambigiuos Command" and
        ' "identifier" as outcomes rather than completions, and must match them character for
        ' character.
        cmd_left = ""
        Call commandcomplete(cmdstr)
        buffer1 = ""

        '------CHECK IF A CERTAIN COMMAND IS TYPED COMPLETELY 
        '      OR NOT-------------------------------------------
        If cmd_left <> "" And cmd_left <> "Command not found" And _
          cmd_left <> "Ambigiuos Command" And cmd_left <> "identifier" And _
          cmd_left <> cmdstr1 Then

            ' Keeps only the part of the completion not yet typed. With the last typed word "ver"
            ' (3 characters) and cmd_left "version" (7), Right takes 7 - 3 = 4 characters, "sion".
            cmd_left = Strings.Right(cmd_left, (Len(cmd_left) - Len(strng(UBound(strng)))))

            '---------STARTING AND TODETERMINE LENGTH AS THE WHOLE TEXTBOX---------
            '        BECAUSE AUTO COMPLETION IS TO BE DISPLAYED ON LAST LINE AT 
            '       CURRENT CURSOR POSITION--------------------------------------
            txtconsole.SelectionStart = 0
            ' When the last line is empty, the selection stops 2 characters short. This drops the
            ' trailing vbCrLf so the completion lands on the command line instead of after the
            ' line break. The first two branches do the same thing.
            If UBound(strng) = 0 And lines(UBound(lines)) = "" Then
                txtconsole.SelectionLength = Len(txtconsole.Text) - (2)
            ElseIf lines(UBound(lines)) = "" Then
                txtconsole.SelectionLength = Len(txtconsole.Text) - (2)
            Else
                txtconsole.SelectionLength = Len(txtconsole.Text)
            End If

            ' The selected text plus the remaining letters and one space become the new console
            ' text, which then replaces everything in the box.
            outputdisp = True
            buffer_str = txtconsole.SelectedText
            buffer_str = buffer_str & cmd_left & " "
            buffer_str = buffer_str & buffer1


            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = buffer_str
            ctrlz = True
            ' SendKeys only queues these keystrokes, and they reach the form's key handling after
            ' this method returns. ctrlz is set first; procforkeyascii8 reads it when working out
            ' the length of the typed line.
            SendKeys.Send("{BACKSPACE}")
            SendKeys.Send("{END}")


        ElseIf cmd_left = "Ambigiuos Command" Then
            ctrlz = True
            strng = Split(cmdstr)
            ' A single word lists the matching commands here, while more than one word goes to
            ' proctolist_availablecmds1. proctolist_availablecmds always sets helpdisp, so the
            ' single-word path prints through the second block below.
            If UBound(strng) = 0 Then
                proctolist_availablecmds(cmdstr)

            ElseIf UBound(strng) > 0 Then
                Call proctolist_availablecmds1(cmdstr)

            End If

            ' Each flag is cleared as it is consumed, and cmd_help is emptied after printing so
            ' the next list starts from nothing.
            If cont_help1 = True Then
                cont_help1 = False
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                ' The new text ends with device, prompt and the typed command, so the user can
                ' keep typing where they stopped.
                txtconsole.SelectedText = txtconsole.Text & vbCrLf & cmd_help & vbCrLf & device & prompt & cmdstr
                SendKeys.Send("{BACKSPACE}")
                SendKeys.Send("{END}")
                cmd_help = ""
            End If
            If helpdisp = True Then
                helpdisp = False
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = txtconsole.Text & vbCrLf & cmd_help & vbCrLf & device & prompt & cmdstr
                SendKeys.Send("{BACKSPACE}")
                SendKeys.Send("{END}")
                cmd_help = ""
            End If
        End If
    End Sub

    '------------PROCEDURE TO LIST AVAILABLE COMMANDS WHEN TAB KEY IS PRESSED----------
    Private Sub proctolist_availablecmds(ByVal cmdtyped As String)
        Dim cmdstr As String
        Dim cmdstr1 As String
        Dim cmdlen As Integer
        Dim cmdstr2 As String
        Dim cmd_comb As OleDbCommand
        Dim rs_cmd As OleDbDataReader

        cmdstr2 = cmdtyped
        ' Appending "%" makes the LIKE a prefix match, so typing "sh" looks for every command
        ' beginning with "sh" at the current prompt for the current device.
        cmdtyped = cmdtyped & "%"

        cmdstr = ""
        cmdstr1 = "Possible completions"
        cmd_comb = New OleDbCommand("SELECT * From tblsublabcmds WHERE command like ? " & _
                                     "and commandprompt = ? And ref = ? ", con)
        ' OleDb binds "?" parameters by position, not by name, so these three additions must stay
        ' in the order of the placeholders in the SQL.
        cmd_comb.Parameters.AddWithValue("?", cmdtyped)
        cmd_comb.Parameters.AddWithValue("?", prompt)
        cmd_comb.Parameters.AddWithValue("?", dev_used_ind)
        rs_cmd = cmd_comb.ExecuteReader

        While rs_cmd.Read
            ' A row is listed only if its column 2 equals the current prompt and its column 5 is
            ' true.
            If (rs_cmd(2) = prompt And rs_cmd(5) = True) Then
                cmdstr = ""
                cmdstr = rs_cmd(3)
                cmdlen = Len(cmdstr)
                ' Pads the command name from column 3 to 20 characters so the descriptions from
                ' column 15 line up. For example, "show" (4 characters) gets 16 spaces, which puts
                ' its description at column 21.
                cmdlen = 20 - cmdlen

                cmdstr = cmdstr & Space(cmdlen)

                cmdstr = cmdstr + rs_cmd(15)
                cmdstr1 = cmdstr1 & vbCrLf & cmdstr
            End If
        End While

        rs_cmd.Close()
        ' With no matching rows, cmd_help holds only the header line. Setting helpdisp tells the
        ' caller to print it.
        cmd_help = cmdstr1
        outputdisp = True
        helpdisp = True
    End Sub

    '-----------KEY ASCII 8 WHICH IS BACKSPACE IS PRESSED-------------------------------
    Private Sub procforkeyascii8(ByVal keyas As Integer)
        Dim lines() As String
        Dim linel As Integer
        Dim len_pl As Integer
        ' In password entry the test uses the line above the last one. The key is passed on to
        ' procto_passcheck only when that line is longer than 9 characters; otherwise the box is
        ' made read-only.
        If userpasscheck = True Or linepass = True Then

            lines = Split(txtconsole.Text, vbCrLf)
            linel = UBound(lines)
            len_pl = Len(lines(linel - 1))
            If len_pl > 9 Then
                Call procto_passcheck(keyas)
            Else
                txtconsole.ReadOnly = True
            End If
        Else
            lines = Split(txtconsole.Text, vbCrLf)
            linel = UBound(lines)
            Dim len_pmt As Integer
            ' The typed line is the last element, or the one before it when the text ends with a
            ' line break.
            If (_helpDisplayed = True Or ctrlz = True) And lines(linel) <> "" Then
                len_pmt = Len(lines(linel))
            ElseIf lines(linel) <> "" Then
                len_pmt = Len(lines(linel))
            Else
                len_pmt = Len(lines(linel - 1))
            End If

            ' Backspace is blocked once only the device name and prompt remain. For "Router#", 7
            ' characters is less than 1 + 6 + 1 = 8, so the box turns read-only; "Router#s" (8
            ' characters) can still be edited.
            If len_pmt < Len(prompt) + Len(device) + 1 _
                    And userpasscheck = False And linepass = False Then
                txtconsole.ReadOnly = True
            End If
        End If
    End Sub

    '-------------PROCEDURE TO SET CONDITIONS FOR PASSCHEKCING AND MORE DISPLAY----------
    Private Sub procto_passcheck(ByVal keyas As Integer)
        If userpasscheck = True Or linepass = True Then

            ' The box starts read-only for every key, and only Backspace turns editing back on.
            txtconsole.ReadOnly = True

            If keyas = 8 Then
                txtconsole.ReadOnly = False
                ' pas counts the characters stored in passchr. Backspace steps it back, never
                ' below zero, and clears that slot, so a Backspace at zero only clears slot 0.
                If pas > 0 Then
                    pas = pas - 1
                End If

                passchr(pas) = ""
            ElseIf pas < passwdlen Then
                ' Characters are kept in passchr rather than shown on screen, and an UP key is
                ' queued after each one with passdisplay set. Once pas reaches passwdlen, further
                ' keys get the message and the box stays read-only.
                passchr(pas) = Chr(keyas)
                passdisplay = True
                pas = pas + 1
                SendKeys.Send("{UP}")
            Else
                MsgBox("sorry!Number of Characters are more than the actual password length ")
                txtconsole.ReadOnly = True
            End If
        Else
            If moredisp = True And Asc(32) <> 32 Then
                lineno = 19
                moredisp = False
                txtconsole.SelectionStart = 0

                ' Leaves the paged display with lineno back at 19. Dropping the last 10 characters
                ' removes the vbCrLf and "--MORE--" (2 + 8 characters) written by
                ' setcondforshowcmd when the console ends with them, before a new prompt line is
                ' added.
                txtconsole.SelectionLength = Len(txtconsole.Text) - 10
                Dim buffer_str As String
                buffer_str = txtconsole.SelectedText & vbCrLf & device & prompt
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = buffer_str
                ' The whole console is replaced, and ctrlz is set before the queued Backspace is
                ' handled.
                ctrlz = True
                SendKeys.Send("{BACKSPACE}")
            End If
        End If
    End Sub

    '---------CONDITION IF ASCII KEY 120(CTRL^) FUNCTION KEY IS PRESSED---------
    Private Sub procforkeyascii120()
        Dim dev_com As OleDbCommand
        Dim rs_dev As OleDbDataReader
        Dim buffer_str As String
        buffer_str = ""

        ' Acts only after a suspended telnet session. The previous device becomes current again,
        ' its index and category are read back from the device table, and the prompt is rebuilt
        ' from the index: ":" for index 3 and "#" for any other.
        If telsuspend = True Then
            device = prevdev
            deviceused = prevdevused

            dev_com = New OleDbCommand("select dev_index, Dev_cat from  device where Device_Name = ? ", con)
            dev_com.Parameters.AddWithValue("?", deviceused)
            rs_dev = dev_com.ExecuteReader

            ' If the device is not found, dev_used_ind and device_cat keep their old values and
            ' the prompt below follows them.
            If rs_dev.HasRows = True Then
                rs_dev.Read()
                dev_used_ind = rs_dev(0)
                device_cat = rs_dev(1)
            End If
            rs_dev.Close()

            buffer_str = txtconsole.Text
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)

            If dev_used_ind = 3 Then
                prompt = ":"
            Else
                prompt = "#"
            End If

            ' The prompt is appended to the console text as it stands, with no line break added
            ' here. Clearing telsuspend means a second Ctrl+^ x does nothing.
            txtconsole.SelectedText = buffer_str & device & prompt
            helpdisp = True
            SendKeys.Send("{UP}")
            telsuspend = False
        End If

    End Sub

    '---------CONDITION IF ASCII KEY 13 WHICH IS ENTER IS PRESSED---------
    Private Sub procfor_keyasci13()
        Dim retrn As Integer
        Dim buffer_str As String
        buffer_str = ""

        ' The flags are tested in a fixed order, so the starting prompt wins over the line
        ' password, the user password and the server login. Each password flag is cleared before
        ' its check runs, so the next Enter is not sent to the same check again.
        If startpmt = True Then
            Call procto_setstartingprompt()
        ElseIf linepass = True Then
            linepass = False
            linepasscheck = True
            Call subpasswdcheck(pass)
        ElseIf userpasscheck = True Then
            userpasscheck = False
            Call subpasswdcheck(uerrpassword)

        ElseIf suspass = True Then
            suspass = False
            Call checkserverusernameandpass()

            '----------CHECKING FOR CARRIAGE RETURN IF MORE IS DISPLAYED---------
        Else

            ' serverpass is set by setcondfor_serverusernameandpassword after it prints "User
            ' Name:", so this Enter carries the name. Both server flags are cleared afterwards.
            If serverpass = True Then
                Call fetchserverusername()
                serveruname = False
                serverpass = False
            Else
                ' While a paged show output is waiting, Enter belongs to the paging and nothing
                ' else runs.
                If moredisp = True Then
                    Call procto_setformoredisp(buffer_str)
                    Exit Sub
                End If

                ' These four prompts are questions of a copy dialog rather than modes. They are
                ' matched case-insensitively, and each has its own handler.
                If UCase(prompt) = UCase("Enter host address:") Then
                    Call proctosetpromptforhostadd_copyruntotftp()
                ElseIf UCase(prompt) = UCase("Enter Destination filename:") Then
                    Call proctosetpromptfordestadd_copyruntotftp()

                ElseIf UCase(prompt) = UCase("Enter address of remote host[]:") _
                Then
                    Call proctosetpromptforremotehost_copttftptorunorstart()
                ElseIf UCase(prompt) = UCase("Enter Destination filename[]:") Then
                    Call proctosetpromptfordestfile_copytftptorunorstart()
                Else
                    retrn = 0

                    '-------CALLING TO SET DEFAULT PROMPT --------------------
                    Call setdefprompt()

                    '----------HANDLING CONDITIONS FOR EXIT COMMAND TYPED-------
                    If StrComp(query_rec, "exit", CompareMethod.Text) = 0 Then
                        Call procto_checkexitcommand()
                        Exit Sub

                        '----------HANDLING CONDITIONS FOR LOGOUT COMMAND TYPED-------
                    ElseIf StrComp(query_rec, "logout", CompareMethod.Text) = 0 Then
                        Call procto_checkforlogoutcommand()
                        Exit Sub

                        '----------HANDLING CONDITIONS FOR END COMMAND TYPED-------
                    ElseIf StrComp(query_rec, "end", CompareMethod.Text) = 0 Then
                        buffer_str = functo_checkforendcommand()
                        Call disprescontintextbox(buffer_str)
                        Exit Sub

                        '----------HANDLING CONDITIONS FOR VALID COMMAND TYPED-------
                    ElseIf query_rec <> "" Then
                        ' A non-empty command is recorded in the history before it is checked,
                        ' while an empty one only produces a fresh prompt.
                        Call checkthe_commandtyped()

                        '----------HANDLING CONDITIONS FOR INVALID COMMAND TYPED-------
                    ElseIf query_rec = "" Then
                        Call checkthe_commandtyped1()
                    End If
                End If
            End If
            ' cmdfnd is a Boolean, so one of these two branches runs on every path that reaches
            ' here, including the server login and copy dialog branches.
            If cmdfnd = True Then

                buffer_str = functocheckfor_cmdfindtrue()
                disprescontintextbox(buffer_str)

            ElseIf cmdfnd = False Then
                buffer_str = functocheckfor_cmdfindfalse()
                disprescontintextbox(buffer_str)
            End If
        End If
    End Sub

    '----FUNCTION TO CHECK FOR CONDITIONS WHEN COMMAND FIND IS FALSE AND RETURN THE BUFFER-------
    Private Function functocheckfor_cmdfindfalse() As String
        ' Builds the whole new console text for an unknown command: the existing text, then the
        ' message, then a new prompt line.
        _startPromptFront = False
        Dim buffer_str As String
        Dim buffer_str1 As String
        buffer_str1 = ""

        buffer_str1 = txtconsole.Text
        buffer_str = "Command Not Found"
        ' For router eigrp and router ospf, the message names the single supported number instead.
        If scmds(0) = "router" And scmds(1) = "eigrp" Then
            buffer_str = "only autonomus no 0 is supported"
        ElseIf scmds(0) = "router" And scmds(1) = "ospf" Then
            buffer_str = "only process no 1 is supported"
        End If
        ' After help output, a completion or a device change, a line break is put before the
        ' message; otherwise the message follows the existing text directly. Each flag is cleared
        ' once it has been used.
        If _helpDisplayed = True Or ctrlz = True Then
            _helpDisplayed = False
            ctrlz = False
            buffer_str1 = buffer_str1 & vbCrLf & buffer_str & vbCrLf & device & prompt

        ElseIf dev_select = True Then

            buffer_str1 = buffer_str1 & vbCrLf & buffer_str & vbCrLf & device & prompt
            dev_select = False
        Else
            buffer_str1 = buffer_str1 & buffer_str & vbCrLf & device & prompt

        End If

        Return buffer_str1
    End Function

    '-----PROCEDURE TO COMMAND TYPED IS VALID AND CHECK IN THE COMMANDS TABLE
    Private Sub checkthe_commandtyped()
        ' Grows the history by one slot. With HistoryIndex 0, the array gets one slot, the command
        ' goes in slot 0, PreviousHistoryIndex becomes 0 and HistoryIndex becomes 1.
        ReDim Preserve cmdhis(HistoryIndex)
        cmdhis(HistoryIndex) = query_rec
        PreviousHistoryIndex = UBound(cmdhis)
        HistoryIndex = HistoryIndex + 1
        hisd = 0
        ' prevprompt keeps the prompt as it was before commandcheck1 runs and may change it.
        prevprompt = prompt

        commandcheck1()
    End Sub

    '------PROCEDURE FOR SETTING CO DITIONS WHEN COMMAND ENTERED IS INVALID------
    Private Sub checkthe_commandtyped1()
        ' An empty Enter is treated as a found command with no output ("nill"), so the caller's
        ' cmdfnd branch prints only a new prompt line. hisd is set only when HistoryIndex is above
        ' 1.
        If HistoryIndex > 1 Then
            hisd = 1
            PreviousHistoryIndex = UBound(cmdhis)
        End If
        cmdfnd = True
        cmdstatus = True
        response = "nill"
    End Sub

    '-------------PROCEDURE CONDITIONS FOR DISPLAY RESPONSE AND CONTINUE IN TEXTBOX-------
    Private Sub disprescontintextbox(ByVal buffer As String)
        ' Replaces the entire console with buffer through the selection, then queues UP and END
        ' for the form's key handling. query_rec is left as a single space afterwards.
        outputdisp = True
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = buffer
        SendKeys.Send("{UP}")
        SendKeys.Send("{END}")
        query_rec = " "

    End Sub

    '-------FUNCTION TO CHECKING CONDITIONS FOR END COMMAND AND RETURN BUFFER VALUE---------
    Private Function functo_checkforendcommand() As String
        Dim buffer_str As String
        buffer_str = ""

        ' In user mode (>) end changes no mode: the console gets only a new prompt line.
        If prompt <> ">" Then
            ' From any mode other than user mode, including "#" itself, end returns to "#". It
            ' also clears the interface and protocol state that the config modes use.
            prompt = "#"
            ifacetype = "nill"
            interface_type = ""
            cmdfnd = True
            cmdstatus = True
            response = "nill"
            int_port = ""
            prot_used = ""
            buffer_str = functocheckfor_cmdfindtrue()
        Else
            cmdfnd = True
            cmdstatus = True
            response = "nill"
            buffer_str = functocheckfor_cmdfindtrue()
        End If
        Return buffer_str
    End Function

    '-----------PROCEDURE FOR CHECKING CONDITIONS FOR LOGOUT COMMAND IF FOUND TRUE--------
    Private Sub procto_checkforlogoutcommand()
        ' Only the user and privileged prompts react, moving to ">" and running condforinitmes
        ' with initmessage set. At any other prompt nothing changes, and because the caller
        ' returns straight away, nothing is written to the console.
        If prompt = ">" Or prompt = "#" Then
            prompt = ">"
            initmessage = True
            cmdfnd = True
            cmdstatus = True
            incompcmd = False
            response = "nill"
            Call condforinitmes()
        End If
    End Sub


    '---------FUNCTION FOR CONDITIONS TO CHECK IF EXIT COMMAND IS TYPED---------
    Private Sub procto_checkexitcommand()
        Dim buffer_str As String
        buffer_str = ""

        ' The layer 2 checks run first because they test the interface prompt that the steps below
        ' rewrite. They are skipped when dev_used_ind is 2.
        If prompt = "(config-if)#" And InStr(interface_type, "IsdnBri") <> 0 _
                And dev_used_ind <> 2 Then
            Call L2isdn_check()
        End If

        ' And binds tighter than Or, so this reads as: interface mode on a serial interface with
        ' dev_used_ind not 2, or any subinterface prompt.
        If prompt = "(config-if)#" And InStr(interface_type, "serial") <> 0 _
                And dev_used_ind <> 2 Or prompt = "(config-subif)#" Then
            Call L2frame_check()


        End If

        ' Exit climbs one level. Every sub-mode listed goes back to "(config)#"; "(config)#" and
        ' "(vlan)#" go to "#" with their own message; "#" goes to ">"; and ">" shows the initial
        ' message.
        If prompt = "(config-if)#" Or prompt = "(config-router)#" Or prompt = "(config-line)#" _
            Or prompt = "(config-subif)#" Or prompt = "(config-controller)#" Or _
            prompt = "(config-ext-nacl)#" Or prompt = "(config-if-range)#" _
            Or prompt = "(config-ext-acl)#" Or prompt = "(config-dhcp)#" _
            Or prompt = "(config-route-map)#" Then

            prompt = "(config)#"
            ifacetype = "nill"
            interface_type = ""
            cmdfnd = True
            cmdstatus = True
            incompcmd = False
            response = "nill"
            int_port = ""
            buffer_str = functocheckfor_cmdfindtrue()

        ElseIf prompt = "(config)#" Or prompt = "(vlan)#" _
        Then
            If prompt = "(config)#" Then
                response = "%SYS-5-CONFIG_I: Configured from console by console"
            ElseIf prompt = "(vlan)#" Then
                response = "APPLY completed." & vbCrLf & "Exiting..."
            End If
            prompt = "#"
            cmdfnd = True
            cmdstatus = True
            incompcmd = False
            buffer_str = functocheckfor_cmdfindtrue()

        ElseIf prompt = "#" Then
            prompt = ">"
            cmdfnd = True
            cmdstatus = True
            incompcmd = False
            response = "nill"
            buffer_str = functocheckfor_cmdfindtrue()

        ElseIf prompt = ">" Then
            prompt = ">"
            initmessage = True
            cmdfnd = True
            cmdstatus = True
            incompcmd = False
            response = "nill"
            Call condforinitmes()

            ' The message is the whole console, as after logout; the display below would empty it.
            Exit Sub
        End If

        Call disprescontintextbox(buffer_str)
    End Sub
    '----FUNCTION TO CHECK FOR CONDITIONS WHEN COMMAND FIND IS TRUE AND RETURN THE BUFFER-------
    Private Function functocheckfor_cmdfindtrue() As String
        Dim buffer_str As String
        buffer_str = ""
        Dim loopbackcom As OleDbCommand
        Dim loopbackrs As OleDbDataReader
        Dim ct As Boolean = False
        '------------CONDITIONS FOR ADD LOOPBACK INTERFACE---------------------
        If scmds(0) = "interface" And scmds(1) = "loopback" Then
            Dim loopbackstr As String
            loopbackstr = "loopback" & loopback_int_num

            loopbackcom = New OleDbCommand("SELECT * FROM int_device INNER JOIN " & _
                "int_det ON int_device.int_index = int_det.ref where int_device.dev_name = ? " & _
                "and int_det.int_name = ? ", con)
            loopbackcom.Parameters.AddWithValue("?", deviceused)
            loopbackcom.Parameters.AddWithValue("?", loopbackstr)
            loopbackrs = loopbackcom.ExecuteReader()

            If loopbackrs.HasRows Then
                response = "Only one Loopback Interface is supported"
                prompt = "(config)#"
            End If
            loopbackrs.Close()
        ElseIf scmds(0) = "ipconfig" And scmds(1) = "/all" Then
            response = proctodisp_ipconfigall()
        ElseIf scmds(0) = "ipconfig" And scmds(1) = "/release" Then
            response = proctodisp_ipconfigrelease()
        ElseIf scmds(0) = "ipconfig" And scmds(1) = "/renew" Then
            response = proctodisp_ipconfigrenew()
        ElseIf scmds(0) = "arp" And scmds(1) = "-a" Then
            response = proctodisp_pcarpdet()
        ElseIf scmds(0) = "netstat" Then
            response = proctodisp_netstatdet()
        End If

        '-------------SETTING START PROMPT FRONT TO FALSE--------
        _startPromptFront = False

        ' The normal path starts from the console text and adds the response unless it is the
        ' "nill" marker. Reload, password, login or show handling then finishes the text;
        ' otherwise buffer1 and a new prompt line are added.
        If (cmdstatus = True Or ct = True) And incompcmd = False And ambcmd = False Then
            buffer_str = txtconsole.Text
            ' The first command after choosing a device has no line break after it yet.
            If dev_select = True Then
                buffer_str = buffer_str & vbCrLf
                dev_select = False
            End If
            ' "nill" means no output. The response is reset to it after printing, so it is shown
            ' only once.
            If response <> "nill" Then
                If _helpDisplayed = True Or ctrlz = True Then
                    _helpDisplayed = False
                    ctrlz = False
                    buffer_str = buffer_str & vbCrLf & response & vbCrLf
                    response = "nill"
                Else
                    buffer_str = buffer_str & response & vbCrLf
                    response = "nill"
                End If
            End If

            '--------------CONDITION FOR RELOAD COMMAND--------------------------------
            If StrComp(rcommand, "reload", CompareMethod.Text) = 0 Then
                ' Reload handling receives the text with the response already added.
                buffer_str = proctocheckfor_reloadcommand(buffer_str)

            End If

            If userpass = True Then
                buffer_str = setcondforuserpass(buffer_str)

            ElseIf telnetpass = True Then
                buffer_str = setcondfortelnetpass(buffer_str)

            ElseIf serveruname = True Then
                buffer_str = setcondfor_serverusernameandpassword(buffer_str)

            ElseIf showcmd = True Then
                buffer_str = setcondforshowcmd(buffer_str)


            ElseIf _helpDisplayed = True Or ctrlz = True Then
                _helpDisplayed = False
                ctrlz = False
                buffer_str = buffer_str & vbCrLf & buffer1 & _
                    device & prompt
                buffer1 = ""

                '------CONDITION IF UESR ENTERED INPUT IS TO BE RECIEVED----------
            Else
                ' While a copy dialog is asking a question, the question is shown without the
                ' device name. At "password:", buffer1 is left out as well.
                If UCase(prompt) = UCase("Enter host address:") Then
                    buffer_str = buffer_str & buffer1 & prompt
                    buffer1 = ""
                ElseIf UCase(prompt) = UCase("Enter Destination filename:") Then
                    buffer_str = buffer_str & buffer1 & prompt
                    buffer1 = ""
                ElseIf UCase(prompt) = UCase("Enter address of remote host[]:") _
                Then
                    buffer_str = buffer_str & buffer1 & prompt
                    buffer1 = ""
                ElseIf UCase(prompt) = UCase("Enter Destination filename[]:") Then
                    buffer_str = buffer_str & buffer1 & prompt
                    buffer1 = ""
                ElseIf prompt = "password:" Then
                    buffer_str = buffer_str & prompt
                    buffer1 = ""
                Else
                    buffer_str = buffer_str & buffer1 & device & prompt
                    buffer1 = ""
                End If

            End If

            '----------CHECKING IF CMD STATUS IS FALSE AND CHECKNG FOR INVALID INPUT----------------
        ElseIf incompcmd = True Then
            ' Incomplete, ambiguous and rejected commands each get their whole console text from
            ' their own helper.
            buffer_str = condforincompcmd()

            '-----------CONDITIONS IF AMBIGIOUS COMMAND IS ENTERED----------------------
        ElseIf ambcmd = True Then
            buffer_str = condforambcmd()

            '----CONDITIONS FOR INVALID COMMAND WHERE COMMAND STATUS IS FALSE------------------------
        ElseIf cmdstatus = False Then
            buffer_str = condforcmdstatus()
        End If

        Return buffer_str
    End Function
    '---------------SUBROUTINE SETTING THE CONDITIONS WHEN COMMAND TYPED IS TELNET------
    Private Function setcondfortelnetpass(ByVal buffer As String) As String

        ' Appends the password question for telnet and clears telnetpass so it is asked only once.
        ' No device prompt follows it.
        outputdisp = True
        If _helpDisplayed = True Then
            _helpDisplayed = False
            buffer = buffer & vbCrLf & "password:"
        Else
            buffer = buffer & "password:"
        End If
        telnetpass = False
        Return buffer
    End Function
    '-----------SUBROUTINE TO SET CONDITION WHEN SERVER USER NAME AND PASS IS TYPED--
    Private Function setcondfor_serverusernameandpassword(ByVal buffer As String) As String
        outputdisp = True
        If _helpDisplayed = True Then
            _helpDisplayed = False
            buffer = buffer & vbCrLf & "User Name:"
        Else
            ' Both branches put "User Name:" on a new line. Setting serverpass sends the next
            ' Enter to fetchserverusername in procfor_keyasci13.
            buffer = buffer & vbCrLf & "User Name:"
        End If
        serveruname = False
        serverpass = True
        Return buffer
    End Function

    '----------------FUNCTION TO SET CONDITIONS WHEN SHOW COMMAND IS TYPED-----
    Private Function setcondforshowcmd(ByVal buffer As String) As String
        Dim i As Integer

        If moredisp = True Then
            ' For paged output, the full text split into showdisp stays available for later pages.
            ' buffer1 is cut to its first 20 lines (0 to 19) plus "--MORE--", so it must hold at
            ' least 20 lines; screens counts down by one page.
            showdisp = Split(buffer1, vbCrLf)
            buffer1 = ""
            For i = 0 To 19
                buffer1 = buffer1 & showdisp(i) & vbCrLf
            Next
            buffer1 = buffer1 & "--MORE--"
            screens = screens - 1
        End If

        '-----------FORCHECKING IF SHOW COMMAND IS PPP OR IP INT BR--------
        If _helpDisplayed = True Or ctrlz = True Then
            _helpDisplayed = False
            ctrlz = False
            ' With a page pending, no device prompt is added. The prompt line is added later by
            ' the code that ends the paging, such as the more branch of procto_passcheck.
            If moredisp = True Then
                buffer = buffer & vbCrLf & buffer1
            Else
                buffer = buffer & vbCrLf & buffer1 & device & prompt
            End If
        Else
            If moredisp = True Then
                buffer = buffer & buffer1
            Else
                buffer = buffer & buffer1 & device & prompt
            End If
        End If

        ' buffer1 and showcmd are cleared so this output is not printed again by the next command.
        buffer1 = ""
        showcmd = False
        Return buffer
    End Function

End Class
