' The copy and tftp prompts, --MORE-- paging, the server login, the password check and the
' starting prompt with the console and enable passwords.
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic

Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    '================================
    Private Sub proctosetpromptfordestfile_copytftptorunorstart()
        ' Takes the destination file name the user just typed, copies the stored backup
        ' configuration to a text file of that name in the application folder, and reports a
        ' simulated tftp transfer from the WS1 address. It then loads the backup file's contents
        ' into the startup-config setting of the current device.
        Dim lines() As String
        Dim start_buf As Integer
        Dim start_linelen As Integer
        Dim index_linelen As Integer
        Dim end_linelen As Integer
        Dim query_rec1() As String
        Dim revcon_rec_len As Integer
        Dim revcon_rec As String
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        Dim ipadd As String = ""
        Dim sqladproc As OleDbDataAdapter
        Dim dt As New DataTable()
        Dim extractstr As String = ""
        Dim current_dir1 As String
        current_dir1 = My.Application.Info.DirectoryPath
        start_buf = 0
        ' The console is split into lines so the last entry can be parsed. The same three-way
        ' parse appears in each prompt handler below.
        lines = Split(txtconsole.Text, vbCrLf)
        start_linelen = Len(lines(start_buf))
        index_linelen = UBound(lines)
        end_linelen = Len(device)
        ' The first case is when the last line still holds the device name, prompt and typed text.
        ' Right keeps the text after them: device "Router", prompt "#" and line "Router#cfg1" give
        ' 11 - 6 - 1 = 4, so the result is "cfg1".
        If lines(index_linelen) <> "" And Strings.Left(lines(index_linelen), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen)) - Len(device) - Len(prompt)
            revcon_rec = Strings.Right(lines(index_linelen), revcon_rec_len)
            query_rec = revcon_rec
        ElseIf Strings.Left(lines(index_linelen - 1), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen - 1)) - Len(device) - Len(prompt)
            revcon_rec = Strings.Right(lines(index_linelen - 1), revcon_rec_len)
            query_rec = revcon_rec
        Else
            ' The last case is a prompt line that does not start with the device name. The text is
            ' taken between the first and second colon and trimmed, so "Enter Destination
            ' filename[]: cfg1" gives "cfg1".
            query_rec1 = Split(lines(index_linelen - 1), ":")
            query_rec = Trim(query_rec1(1))
        End If

        revcon_rec = query_rec
        ' Column 1 of this join is the IP address of the device named WS1. If no row matches,
        ' ipadd stays empty and the transfer message shows no address.
        cmd = New OleDbCommand("SELECT [" & rdevtble & "].[dev_name], [" & riptbl & "].[ip] FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & rdevtble & "].[dev_name] = 'WS1' ", con)
        sdr = cmd.ExecuteReader()
        If sdr.HasRows = True Then
            sdr.Read()
            ipadd = sdr.Item(1)
        End If
        sdr.Close()
        ' The copy happens only when the target file is absent. Otherwise the user sees a message
        ' box and response and prompt are left as they were. The startup-config update below runs
        ' in both cases.
        If Not File.Exists(current_dir1 & "\" & revcon_rec & ".txt") Then
            File.Copy(current_dir1 & "\backup_cfg_for_router.txt", current_dir1 & "\" & revcon_rec & ".txt")

            response = "Accessing tftp://backup_cfg_for_router..." & vbCrLf & "Loading backup_cfg_for_router from " & ipadd & "(via FastEthernet0/0):" & vbCrLf & "1030 bytes copied in 9.612 secs(107 bytes/sec)"
            prompt = "#"
        Else
            MsgBox("File already exists give a diffrent name")
        End If

        Dim fs1 As FileStream
        Dim r As StreamReader
        ' Each line read is prefixed with a line break, so extractstr starts with vbCrLf and holds
        ' the whole backup file.
        If File.Exists(My.Application.Info.DirectoryPath & "\backup_cfg_for_router.txt") Then
            fs1 = New FileStream(My.Application.Info.DirectoryPath & "\backup_cfg_for_router.txt", FileMode.Open, FileAccess.Read)
            r = New StreamReader(fs1)
            Do While r.Peek() <> -1
                extractstr = extractstr & vbCrLf & r.ReadLine()
            Loop
            r.Close()
        End If

        ' The startup-config row is loaded so that its column names can be compared with
        ' deviceused. The name goes into the UPDATE text only after it matches an existing column,
        ' ignoring case. The file contents are passed as an OleDb positional parameter. Nothing is
        ' written if no column matches.
        sqladproc = New OleDbDataAdapter("SELECT * from " & rvblestble & " where Config_Variable = 'startup-config' ", con)
        sqladproc.Fill(dt)
        For Each dc As DataColumn In dt.Columns
            If StrComp(dc.ColumnName, deviceused, CompareMethod.Text) = 0 Then
                cmd = New OleDbCommand("UPDATE " & rvblestble & " SET " & deviceused & " = ? where Config_Variable = 'startup-config' ", con)
                cmd.Parameters.AddWithValue("?", extractstr)
                cmd.ExecuteNonQuery()
                Exit For
            End If
        Next
    End Sub

    '=========================
    Private Sub proctosetpromptforremotehost_copttftptorunorstart()
        ' Checks the remote host the user typed for copy tftp. The host is accepted only if it
        ' equals the WS1 address from the database and the connectivity flag is set. On success it
        ' moves to the destination file name prompt, and on failure it returns to "#".
        Dim lines() As String
        Dim start_buf As Integer
        Dim start_linelen As Integer
        Dim index_linelen As Integer
        Dim end_linelen As Integer
        Dim query_rec1() As String
        Dim revcon_rec_len As Integer
        Dim revcon_rec As String
        Dim ipadd As String = ""
        Dim cmd As OleDbCommand = New OleDbCommand()
        Dim sdr As OleDbDataReader
        start_buf = 0
        lines = Split(txtconsole.Text, vbCrLf)
        start_linelen = Len(lines(start_buf))
        ' Parsing works as in the handler above. Here the colon branch also copies the parsed text
        ' into revcon_rec.
        index_linelen = UBound(lines)
        end_linelen = Len(device)
        If lines(index_linelen) <> "" And Strings.Left(lines(index_linelen), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen)) - Len(device) - Len(prompt)
            revcon_rec = Strings.Right(lines(index_linelen), revcon_rec_len)
            query_rec = revcon_rec
        ElseIf Strings.Left(lines(index_linelen - 1), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen - 1)) - Len(device) - Len(prompt)
            revcon_rec = Strings.Right(lines(index_linelen - 1), revcon_rec_len)
            query_rec = revcon_rec
        Else
            query_rec1 = Split(lines(index_linelen - 1), ":")
            query_rec = Trim(query_rec1(1))
            revcon_rec = query_rec
        End If

        cmd = New OleDbCommand("SELECT [" & rdevtble & "].[dev_name], [" & riptbl & "].[ip] FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & rdevtble & "].[dev_name] = 'WS1' ", con)
        sdr = cmd.ExecuteReader()
        If sdr.HasRows = True Then
            sdr.Read()
            ipadd = sdr.Item(1)
        End If
        sdr.Close()
        ' VB's And evaluates both operands, so checkforconnectivity runs even when the address
        ' does not match. With no WS1 row, ipadd is empty and only empty input can match.
        If query_rec = ipadd And checkforconnectivity(ipadd) Then
            cmdfnd = True
            cmdstatus = True
            response = "source filename[]? backup_cfg_for_router"
            ' The prompt ends in a colon. The colon branch of the parse relies on that colon to
            ' pull out the text typed after it.
            prompt = "Enter Destination filename[]:"
        Else
            response = "Destination is unknown or destination unreachable"
            prompt = "#"
        End If
    End Sub
    '======================
    Private Sub proctosetpromptfordestadd_copyruntotftp()
        ' Parses the text just typed into query_rec and passes it straight to
        ' proctoextractdatafromfile. There it becomes the name of the file written for copy
        ' running-config tftp.
        Dim lines() As String
        Dim start_buf As Integer
        Dim start_linelen As Integer
        Dim index_linelen As Integer
        Dim end_linelen As Integer
        Dim query_rec1() As String
        Dim revcon_rec_len As Integer
        Dim revcon_rec As String
        start_buf = 0
        lines = Split(txtconsole.Text, vbCrLf)
        start_linelen = Len(lines(start_buf))
        index_linelen = UBound(lines)
        end_linelen = Len(device)
        If lines(index_linelen) <> "" And Strings.Left(lines(index_linelen), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen)) - Len(device) - Len(prompt)
            revcon_rec = Strings.Right(lines(index_linelen), revcon_rec_len)
            query_rec = revcon_rec
        ElseIf Strings.Left(lines(index_linelen - 1), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen - 1)) - Len(device) - Len(prompt)
            revcon_rec = Strings.Right(lines(index_linelen - 1), revcon_rec_len)
            query_rec = revcon_rec
        Else
            query_rec1 = Split(lines(index_linelen - 1), ":")
            query_rec = Trim(query_rec1(1))
        End If
        proctoextractdatafromfile()
    End Sub

    ''' <summary>
    ''' The running configuration as copy running-config tftp and show running-config give it.
    ''' </summary>
    Private Function functoget_routerconfig() As String
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        Dim ethInterfaceIpAdd As String
        Dim ethInterfaceMask As String
        Dim ethInterfaceState As String
        Dim interface_ethconfig As String
        Dim routerConfig As String

        ' A fixed header starts every configuration. For a device that is not a router, only this
        ' header is returned.
        routerConfig = "Current Configuration: 500 bytes" & vbCrLf & "version 12.0" & vbCrLf & "service timestamps debug uptime" & vbCrLf & "service timestamps log uptime" & vbCrLf _
            & "no service password-encryption" & vbCrLf & "!"
        If device_cat = "Router" Then

            ' The device name is bound as a parameter. If deviceused is Nothing, an empty string
            ' is bound instead, and no rows come back.
            cmd = New OleDbCommand("SELECT * FROM int_device INNER JOIN int_det ON int_device.int_index = int_det.ref where int_device.dev_name = ? ", con)
            cmd.Parameters.AddWithValue("?", If(deviceused, ""))
            sdr = cmd.ExecuteReader()
            ' Each interface row adds its own block, which repeats the hostname line. Fields are
            ' read by position in SELECT *, so they depend on the column order of int_device
            ' followed by int_det. interface_type is a form-level field and keeps the last row's
            ' value afterwards.
            While sdr.Read() = True
                interface_type = sdr.Item(3)
                ethInterfaceIpAdd = sdr.Item(4)
                ethInterfaceMask = sdr.Item(5)
                ethInterfaceState = sdr.Item(9)
                interface_ethconfig = "hostname " & device & vbCrLf & "interface " & interface_type & vbCrLf & "ip address " & ethInterfaceIpAdd & vbCrLf & "mask address " & ethInterfaceMask & vbCrLf & "description " & ethInterfaceState
                routerConfig = routerConfig & vbCrLf & interface_ethconfig
            End While
            sdr.Close()
        End If
        Return routerConfig
    End Function

    ''' <summary>
    ''' Writes the running configuration to "&lt;query_rec&gt;.txt" in the application folder, so
    ''' query_rec must already hold the typed name. The file gets a simulated transfer log, the WS1
    ''' address and the configuration from functoget_routerconfig. The same content then replaces
    ''' backup_cfg_for_router.txt, which the copy-to-startup handler later copies and loads.
    ''' </summary>
    Private Sub proctoextractdatafromfile()
        Dim revcon_rec As String
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        Dim routerConfig As String

        revcon_rec = query_rec
        routerConfig = functoget_routerconfig()
        Dim WS As String = ""
        cmd = New OleDbCommand("SELECT [" & rdevtble & "].[dev_name], [" & riptbl & "].[ip] FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & rdevtble & "].[dev_name] = 'WS1' ", con)
        sdr = cmd.ExecuteReader()
        If sdr.HasRows = True Then
            sdr.Read()
            WS = sdr.Item(1)
        End If
        sdr.Close()
        Dim sw As StreamWriter
        ' An existing file is never overwritten. The append flag matters only when the file is
        ' new, and then it just creates the file.
        If Not File.Exists(My.Application.Info.DirectoryPath & "\" & revcon_rec & ".txt") Then
            sw = New StreamWriter(My.Application.Info.DirectoryPath & "\" & revcon_rec & ".txt", True)
            sw.WriteLine("!!" & vbCrLf)
            sw.WriteLine("1030 bytes copied in 2.489 secs(395 bytes/sec)" & vbCrLf & "Address or name of remote host[]:" & WS & vbCrLf & "Destination filename:" & revcon_rec & ".txt" & vbCrLf & routerConfig)
            sw.Close()
            response = "!!" & vbCrLf & "1030 bytes copied in 2.489 secs(395 bytes/sec)"
            prompt = "#"
        Else
            MsgBox("File already exists give a diffrent name")
        End If

        ' The backup file is rewritten only if it already exists. This writer does not append, so
        ' the old contents are replaced. This step runs even when the named file already existed.
        If File.Exists(My.Application.Info.DirectoryPath & "\backup_cfg_for_router.txt") Then

            sw = New StreamWriter(My.Application.Info.DirectoryPath & "\backup_cfg_for_router.txt")
            sw.WriteLine("!!" & vbCrLf)
            sw.WriteLine("1030 bytes copied in 2.489 secs(395 bytes/sec)" & vbCrLf & "Address or name of remote host[]:" & WS & vbCrLf & "Destination filename:" & revcon_rec & ".txt" & vbCrLf & routerConfig)
            sw.Close()
        End If
    End Sub

    '=====================
    Private Sub proctosetpromptforhostadd_copyruntotftp()
        ' Same check as the copy tftp remote-host handler, for copy running-config tftp. On
        ' success it sets no response and only moves to the "Enter Destination filename:" prompt,
        ' whose trailing colon the later parse uses.
        Dim lines() As String
        Dim start_buf As Integer
        Dim revcon_rec_len As Integer
        Dim query_rec1() As String
        Dim start_linelen As Integer
        Dim index_linelen As Integer
        Dim end_linelen As Integer
        Dim ipadd As String = ""
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        start_buf = 0
        lines = Split(txtconsole.Text, vbCrLf)
        start_linelen = Len(lines(start_buf))
        index_linelen = UBound(lines)
        end_linelen = Len(device)
        If lines(index_linelen) <> "" And Strings.Left(lines(index_linelen), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen)) - Len(device) - Len(prompt)
            query_rec = Strings.Right(lines(index_linelen), revcon_rec_len)
        ElseIf Strings.Left(lines(index_linelen - 1), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen - 1)) - Len(device) - Len(prompt)
            query_rec = Strings.Right(lines(index_linelen - 1), revcon_rec_len)
        Else
            query_rec1 = Split(lines(index_linelen - 1), ":")
            query_rec = Trim(query_rec1(1))
        End If

        cmd = New OleDbCommand("SELECT [" & rdevtble & "].[dev_name], [" & riptbl & "].[ip] FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & rdevtble & "].[dev_name] = 'WS1' ", con)
        sdr = cmd.ExecuteReader()
        If sdr.HasRows = True Then
            sdr.Read()
            ipadd = sdr.Item(1)
        End If
        sdr.Close()
        If query_rec = ipadd And checkforconnectivity(ipadd) Then
            cmdfnd = True
            cmdstatus = True
            prompt = "Enter Destination filename:"
        Else
            response = "Destination is unknown or destination unreachable"
            prompt = "#"
        End If
    End Sub

    Function checkforconnectivity(ByVal q_str As String) As Boolean

        ' The q_str argument is not used. The result is simply the ping_success flag, which this
        ' file only reads.
        If ping_success = True Then
            Return True
        Else
            Return False
        End If
    End Function

    '================================

    Private Sub procto_setformoredisp(ByVal buffer As String)

        ' Selects everything except the last 10 characters of the console and uses that text as
        ' the base. The buffer argument is overwritten here, so its passed value has no effect.
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text) - 10
        buffer = txtconsole.SelectedText
        ' Each call moves one line on through showdisp. If lineno passes the end, the array is
        ' grown with ReDim Preserve so the index stays valid. The new slot is Nothing, which
        ' concatenates as an empty string.
        lineno = lineno + 1
        If lineno > UBound(showdisp) Then
            ReDim Preserve showdisp(lineno)
        End If
        buffer1 = buffer1 & showdisp(lineno) & vbCrLf
        ' While lines remain, a --MORE-- marker follows the shown line. For example, with
        ' UBound(showdisp) = 21 and lineno going from 19 to 20, the marker is added. The next call
        ' reaches 21 and ends the paging.
        If lineno < UBound(showdisp) Then
            buffer1 = buffer1 & "--MORE--"
        Else
            ' On the last line the device prompt is restored, paging is turned off with moredisp,
            ' and lineno is set back to 19 for the next paged output.
            outputdisp = True
            System.Windows.Forms.SendKeys.Send("{UP}")
            buffer1 = buffer1 & device & prompt
            moredisp = False
            _helpDisplayed = True
            lineno = 19
        End If

        screens = screens - 1
        ' moredisp1 puts a line break between the existing text and the first paged block once,
        ' then clears itself.
        If moredisp1 = True Then
            buffer = buffer & vbCrLf & buffer1
            moredisp1 = False
        Else
            buffer = buffer & buffer1
        End If
        buffer1 = ""
        ctrlz = True
        outputdisp = True

        ' The whole console text is replaced by the rebuilt buffer. SendKeys queues Up and End
        ' keystrokes to whatever control has focus, which moves the caret to the end of the text.
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = buffer
        System.Windows.Forms.SendKeys.Send("{UP}")
        System.Windows.Forms.SendKeys.Send("{END}")
    End Sub
    '==============================
    Private Sub fetchserverusername()
        ' Reads the user name typed at the server login into suname. It then switches to the
        ' password prompt and sets suspass so that the next input is treated as the password.
        Dim end_buf As Integer
        Dim lines() As String
        Dim start_buf As Integer
        Dim start_linelen As Integer
        Dim index_linelen As Integer
        Dim end_linelen As Integer
        Dim query_rec1() As String
        Dim revcon_rec_len As Integer
        start_buf = 0
        lines = Split(txtconsole.Text, vbCrLf)
        start_linelen = Len(lines(start_buf))
        index_linelen = UBound(lines)
        end_buf = index_linelen
        end_linelen = Len(device)
        If lines(end_buf) <> "" And Strings.Left(lines(end_buf), end_linelen) = device Then
            revcon_rec_len = Len(lines(end_buf)) - Len(device) - Len(prompt)
            suname = Strings.Right(lines(end_buf), revcon_rec_len)
        ElseIf Strings.Left(lines(index_linelen - 1), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen - 1)) - Len(device) - Len(prompt)
            suname = Strings.Right(lines(index_linelen - 1), revcon_rec_len)
        Else
            query_rec1 = Split(lines(index_linelen - 1), ":")
            ' When the line has no colon, Split returns one element, so this guard leaves suname
            ' unchanged instead of indexing past the end.
            If UBound(query_rec1) > 0 Then
                suname = Trim(query_rec1(1))
            End If
        End If

        prompt = "password:"
        suspass = True
    End Sub
    '++++++++++++++++++++++++++++++++++++++++
    Private Sub checkserverusernameandpass()
        ' fetchserverpass runs first so that spass holds the text just typed. Then every
        ' dhcp_userlogin row is scanned until one matches both suname and spass.
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        Dim passfound As Boolean = False
        fetchserverpass()
        cmd = New OleDbCommand("select username,passwd from  dhcp_userlogin", con)
        sdr = cmd.ExecuteReader()
        While sdr.Read()
            Dim dhcpusername As String = sdr.Item(0)
            Dim dhcppass As String = sdr.Item(1)
            If dhcpusername = suname And dhcppass = spass Then
                passfound = True
                Exit While
            End If
        End While
        sdr.Close()
        ' On a match, ":" becomes the prompt and the device prompt is appended to the console.
        If passfound Then
            Dim text As String
            prompt = ":"
            text = txtconsole.Text
            text = text & device & prompt
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            outputdisp = True
            System.Windows.Forms.SendKeys.Send("{UP}")
            System.Windows.Forms.SendKeys.Send("{END}")
            txtconsole.SelectedText = text
        Else
            ' On failure, suspass is cleared and serverpass is set. The "User Name:" line then
            ' starts the login over, so the next input is read as a user name again.
            suspass = False
            serverpass = True
            outputdisp = True
            Dim text As String
            text = txtconsole.Text
            text = text & "wrong username or password please check" & vbCrLf & "User Name:"
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = text

            System.Windows.Forms.SendKeys.Send("{UP}")
            System.Windows.Forms.SendKeys.Send("{END}")
        End If

    End Sub

    ''' <summary>
    ''' Parses the last console entry into spass using the same three cases as the other prompt
    ''' handlers.
    ''' </summary>
    Private Sub fetchserverpass()
        Dim end_buf As Integer
        Dim lines() As String
        Dim start_buf As Integer
        Dim start_linelen As Integer
        Dim index_linelen As Integer
        Dim end_linelen As Integer
        Dim query_rec1() As String
        Dim revcon_rec_len As Integer
        start_buf = 0
        lines = Split(txtconsole.Text, vbCrLf)
        start_linelen = Len(lines(start_buf))
        index_linelen = UBound(lines)
        end_buf = index_linelen
        end_linelen = Len(device)
        If lines(end_buf) <> "" And Strings.Left(lines(end_buf), end_linelen) = device Then
            revcon_rec_len = Len(lines(end_buf)) - Len(device) - Len(prompt)
            spass = Strings.Right(lines(end_buf), revcon_rec_len)
        ElseIf Strings.Left(lines(index_linelen - 1), end_linelen) = device Then
            revcon_rec_len = Len(lines(index_linelen - 1)) - Len(device) - Len(prompt)
            spass = Strings.Right(lines(index_linelen - 1), revcon_rec_len)
        Else
            query_rec1 = Split(lines(index_linelen - 1), ":")
            spass = Trim(query_rec1(1))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the typed password from the first pas characters collected in passchr and compares
    ''' it with passwd. For example, pas = 3 with "a", "b", "c" stored gives "abc". When pas is 0 or
    ''' 1 the loop does not run and only passchr(0) is used.
    ''' </summary>
    Private Sub subpasswdcheck(ByVal passwd As String)
        Dim text As String
        Dim ch As String = ""
        Dim cnewpass As String = ""
        ch = passchr(0)
        For h = 1 To pas - 1
            ch = ch & passchr(h)
        Next
        ' On a match the character count is reset. A line console check leads to ">", and any
        ' other check leads to "#".
        If ch = passwd Then
            passdisplay = False
            response = ""
            pas = 0
            If linepasscheck = True Then
                prompt = ">"
                linepasscheck = False
            Else
                prompt = "#"
            End If
            text = txtconsole.Text
            text = text & device & prompt
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            outputdisp = True
            System.Windows.Forms.SendKeys.Send("{UP}")
            System.Windows.Forms.SendKeys.Send("{END}")
            txtconsole.SelectedText = text
        Else
            ' On a mismatch the flag for the check that failed is set again. The line console
            ' check sets linepass and any other sets userpasscheck, so the next keystrokes are
            ' collected as a password again. pas goes back to 0 so a new attempt starts from an
            ' empty buffer.
            outputdisp = True
            If linepasscheck = True Then
                linepass = True
                linepasscheck = False
            Else
                userpasscheck = True
            End If
            pas = 0
            cnewpass = txtconsole.Text
            cnewpass = cnewpass & "wrong Password" & vbCrLf & "password:"
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = cnewpass
            System.Windows.Forms.SendKeys.Send("{UP}")
            System.Windows.Forms.SendKeys.Send("{END}")
        End If

    End Sub
    '=================================
    Private Sub procto_setstartingprompt()
        ' Loads the device's password settings before the first prompt is shown, so prompt1 may be
        ' replaced by "password:". If no console password is configured, prompt1 keeps its earlier
        ' value.
        Dim str As String = ""
        Dim text As String = ""
        proctosetpromptfor_lineconsolepass()
        proctoset_enablepass()
        proctoset_secretpass()
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = txtconsole.TextLength
        ' Both branches append a line break and prompt1 to the current console text. The first
        ' branch also clears appbegin.
        If appbegin = True Then
            str = txtconsole.Text
            txtconsole.SelectedText = str & vbCrLf & prompt1
            appbegin = False
        Else
            text = txtconsole.Text
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = text & vbCrLf & prompt1
        End If
        outputdisp = True
        System.Windows.Forms.SendKeys.Send("{UP}")
        System.Windows.Forms.SendKeys.Send("{END}")
        startpmt = False
    End Sub

    ''' <summary>
    ''' Reads the lineconsole_pass setting for the current device. The device's column is found by a
    ''' case-insensitive name match, and only the first row is examined. The value "nill" means no
    ''' password, which leaves prompt1 and linepass as they were.
    ''' </summary>
    Private Sub proctosetpromptfor_lineconsolepass()
        Dim sqladp As OleDbDataAdapter
        Dim dt As New DataTable

        sqladp = New OleDbDataAdapter("select * from " & rvblestble & " where Config_Variable = 'lineconsole_pass'", con)
        sqladp.Fill(dt)
        For Each row As DataRow In dt.Rows
            For Each colm As DataColumn In dt.Columns
                If StrComp(colm.ColumnName, deviceused, CompareMethod.Text) = 0 Then
                    If row(colm) <> "nill" Then
                        pass = row(colm)
                        passwdlen = Len(pass)
                        prompt1 = "password:"
                        linepass = True
                        ' passchr is resized to indexes 0 to passwdlen, which is one slot more
                        ' than the password length, to hold the typed characters that
                        ' subpasswdcheck later joins.
                        ReDim passchr(passwdlen)
                    End If
                    Exit For
                End If
            Next
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Same lookup as the line console password, for the enable_password setting. A value other
    ''' than "nill" is stored with its length, and userpass is set so that a password is requested.
    ''' </summary>
    Private Sub proctoset_enablepass()
        Dim sqladp As OleDbDataAdapter
        Dim dt As New DataTable

        sqladp = New OleDbDataAdapter("select * from " & rvblestble & " where Config_Variable = 'enable_password'", con)
        sqladp.Fill(dt)
        For Each row As DataRow In dt.Rows
            For Each colm As DataColumn In dt.Columns
                If StrComp(colm.ColumnName, deviceused, CompareMethod.Text) = 0 Then
                    If row(colm) <> "nill" Then
                        uerrpassword = row(colm)
                        userpass = True
                        passwdlen1 = Len(uerrpassword)
                    End If
                    Exit For
                End If
            Next
            Exit For
        Next
    End Sub

End Class
