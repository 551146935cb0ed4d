' The command interpreter: commandcheck1 and the PC commands' output.
Partial Public Class frmroutsim

    ''' <summary>
    ''' Resolves query_rec word by word in tblsublabcmds (the device's rows for the prompt) and
    ''' tblsublabcmds1..9 (the children of the word before), then carries out the command. It sets
    ''' scmds, cmdfnd, cmdstatus, incompcmd and ambcmd, and response, buffer1, the prompt and the
    ''' flags that functocheckfor_cmdfindtrue reads.
    ''' </summary>
    Private Sub commandcheck1()
        Dim words() As String = Split(query_rec, " ")
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim lvl, found, parent, i As Integer
        Dim more As Boolean = True
        Dim nextpmt As String = ""
        Dim parts As System.Text.RegularExpressions.Match

        For lvl = 0 To UBound(scmds)
            scmds(lvl) = ""
        Next
        cmdfnd = True : cmdstatus = True : incompcmd = False : ambcmd = False
        response = "nill" : buffer1 = ""
        ' userpass was set when the device's enable password was read; only enable asks for it.
        userpass = False
        ' do in a configuration mode runs the words after it as at the # prompt; the prompt stays
        ' the mode's.
        If words(0) = "do" And UBound(words) > 0 And prompt <> "#" And prompt <> ">" Then
            nextpmt = prompt
            prompt = "#"
            query_rec = Mid(query_rec, 4)
            commandcheck1()
            prompt = nextpmt
            Exit Sub
        End If

        lvl = 0
        Do While lvl <= UBound(words)
            ' A word after a command that takes no further words is not a command.
            If lvl > 9 Or Not more Then
                cmdfnd = False
                Exit Sub
            End If
            found = functofind_word(lvl, words(lvl), parent, more, nextpmt)
            If found = 2 Then
                ambcmd = True
                Exit Sub
            ElseIf found = 0 Then
                ' An interface is also typed as one word ("FastEthernet0/0"): a word that fits
                ' nothing is tried again as its letters and the rest.
                parts = System.Text.RegularExpressions.Regex.Match(words(lvl), "^([A-Za-z-]+)([0-9].*)$")
                If Not parts.Success Then
                    cmdfnd = False
                    Exit Sub
                End If
                ReDim Preserve words(UBound(words) + 1)
                For i = UBound(words) To lvl + 2 Step -1
                    words(i) = words(i - 1)
                Next
                words(lvl) = parts.Groups(1).Value
                words(lvl + 1) = parts.Groups(2).Value
            Else
                lvl = lvl + 1
            End If
        Loop

        ' A last word that takes further words is complete only if it has an end_cmd child.
        If more And lvl <= 9 Then
            cmd = New OleDbCommand("SELECT * From tblsublabcmds" & lvl & " WHERE command = 'end_cmd' and ref = ?", con)
            cmd.Parameters.AddWithValue("?", parent)
            dr = cmd.ExecuteReader
            incompcmd = Not dr.Read
            If Not incompcmd AndAlso dr(3) & "" <> "" Then
                nextpmt = dr(3)
            End If
            dr.Close()
        End If
        If incompcmd Or Not cmdstatus Then
            Exit Sub
        End If

        Call proctorun_command(nextpmt)
    End Sub

    ''' <summary>
    ''' Looks word up among the rows of level lvl (under parent below level 0): 0 when nothing
    ''' fits, 2 when it is the prefix of several keywords and none exactly, else 1 with scmds(lvl)
    ''' (the keyword, or the word itself for a <...> row), parent, more and nextpmt (kept when the
    ''' row has none) set from the row.
    ''' </summary>
    Private Function functofind_word(ByVal lvl As Integer, ByVal word As String, ByRef parent As Integer, ByRef more As Boolean, ByRef nextpmt As String) As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim hits As Integer = 0
        Dim exact As Boolean = False
        Dim rowcmd, sql As String
        Dim name As String = ""
        Dim pmt As String = ""
        Dim ind As Integer
        Dim nxt, status As Boolean

        If lvl = 0 Then
            sql = "SELECT * From tblsublabcmds WHERE commandprompt = ? and ref = ? and command like ? order by command"
        Else
            sql = "SELECT * From tblsublabcmds" & lvl & " WHERE ref = ? and command like ? order by command"
        End If
        ' Keywords first, then the <...> rows.
        For Each pattern As String In New String() {word & "%", "<%"}
            cmd = New OleDbCommand(sql, con)
            If lvl = 0 Then
                cmd.Parameters.AddWithValue("?", prompt)
                cmd.Parameters.AddWithValue("?", dev_used_ind)
            Else
                cmd.Parameters.AddWithValue("?", parent)
            End If
            cmd.Parameters.AddWithValue("?", pattern)
            dr = cmd.ExecuteReader
            exact = False
            While Not exact AndAlso dr.Read
                rowcmd = dr(If(lvl = 0, 3, 1))
                If pattern = "<%" Then
                    ' The first <...> row that the word fits takes it.
                    exact = syntaxtblecheck(rowcmd, word)
                    rowcmd = word
                Else
                    ' A unique prefix expands; of several, an exactly typed word wins.
                    exact = (StrComp(rowcmd, word, CompareMethod.Text) = 0)
                End If
                If (exact Or pattern <> "<%") And Strings.Left(rowcmd, 1) <> "<" And rowcmd <> "end_cmd" Then
                    If hits = 0 Or exact Then
                        name = rowcmd : ind = dr(0) : nxt = dr(If(lvl = 0, 13, 7)) : pmt = dr(If(lvl = 0, 4, 3)) & ""
                        If lvl = 0 Then status = dr(5)
                    End If
                    hits = hits + 1
                End If
            End While
            dr.Close()
            If hits > 0 Then Exit For
        Next
        If hits = 0 Then
            Return 0
        ElseIf hits > 1 And Not exact Then
            Return 2
        End If
        scmds(lvl) = name
        parent = ind
        more = nxt
        If pmt <> "" Then
            nextpmt = pmt
        End If
        ' Level 0 column 5 is the command's enabled flag.
        If lvl = 0 Then
            cmdstatus = status
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Carries out a resolved command: the mode that its rows name (nextpmt), the host name and
    ''' interface changes, and the outputs.
    ''' </summary>
    Private Sub proctorun_command(ByVal nextpmt As String)
        Dim cmd As OleDbCommand
        Dim devnm As String

        If nextpmt <> "" Then
            prompt = nextpmt
        End If
        Select Case scmds(0)
            Case "enable"
                ' With an enable or secret password the prompt changes once subpasswdcheck accepts
                ' it; the secret, read last, wins as at the start.
                proctoset_enablepass()
                proctoset_secretpass()
                If userpass Then
                    prompt = ">"
                End If
            Case "configure"
                response = "Enter configuration commands, one per line.  End with CNTL/Z."
            Case "hostname"
                device = scmds(1)
                cmd = New OleDbCommand("UPDATE " & rvblestble & " SET [" & deviceused & "] = ? where Config_Variable = 'HostName'", con)
                cmd.Parameters.AddWithValue("?", device)
                cmd.ExecuteNonQuery()
            Case "interface"
                If scmds(1) <> "range" Then
                    ifacetype = scmds(1)
                    int_port = scmds(2)
                    interface_type = functoget_intname(ifacetype & int_port)
                    If scmds(1) = "loopback" Then
                        loopback_int_num = int_port
                    End If
                End If
            Case "router"
                prot_used = scmds(1)
            Case "ip"
                If scmds(1) = "address" Then
                    proctoupdate_interface("int_det", "ip_add = ?, mask_add = ?", scmds(2), scmds(3))
                    proctoupdate_interface(riptbl, "ip = ?, mask = ?", scmds(2), scmds(3))
                End If
            Case "shutdown"
                proctoupdate_interface("int_det", "int_state = ?", "administratively down")
                proctoupdate_interface(riptbl, "int_status = ?", False)
                response = "%LINK-5-CHANGED: Interface " & interface_type & ", changed state to administratively down"
            Case "no"
                If scmds(1) = "shutdown" Then
                    proctoupdate_interface("int_det", "int_state = ?", "up")
                    proctoupdate_interface(riptbl, "int_status = ?", True)
                    response = "%LINK-5-CHANGED: Interface " & interface_type & ", changed state to up"
                End If
            Case "show"
                If scmds(1) = "running-config" Then
                    proctoset_showbuffer(functoget_routerconfig())
                ElseIf scmds(1) = "startup-config" Then
                    proctoset_showbuffer(functoget_startupconfig())
                End If
            Case "ping"
                ping_success = (functoget_devforip(scmds(1)) <> "")
                response = functoget_pingtext(scmds(1))
            Case "copy"
                If scmds(1) = "running-config" And scmds(2) = "tftp" Then
                    prompt = "Enter host address:"
                ElseIf scmds(1) = "tftp" Then
                    prompt = "Enter address of remote host[]:"
                End If
            Case "telnet"
                devnm = functoget_devforip(scmds(1))
                If devnm = "" Then
                    response = "% Connection timed out; remote host not responding"
                Else
                    ' The session moves the console to the device that has the address;
                    ' procforkeyascii120 brings it back to prevdev.
                    prevdev = device
                    prevdevused = deviceused
                    deviceused = devnm
                    device = functorethostname(devnm)
                    fetchdeviceindexfromtable()
                    response = "Trying " & scmds(1) & " ...Open"
                    If device_cat = "Server" Then
                        serveruname = True
                    Else
                        proctosetpromptfor_lineconsolepass()
                        telnetpass = linepass
                    End If
                End If
            Case "reload"
                rcommand = "reload"
            Case "ipconfig"
                If scmds(1) = "" Then
                    response = functoget_pcipconfig(False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The device's interface typed as name (ignoring case) as int_det or route_ip names it. A
    ''' router's interface that int_det lacks gets its row there, from its route_ip row if any:
    ''' show running-config and copy running-config tftp list the int_det rows. A loopback gets
    ''' none, since functocheckfor_cmdfindtrue refuses a loopback that has one.
    ''' </summary>
    Private Function functoget_intname(ByVal name As String) As String
        Dim ip As String = "UA"
        Dim mask As String = "UA"
        Dim up As Boolean = False
        Dim idx, intidx As Integer
        Dim cmd As New OleDbCommand("SELECT int_det.int_name FROM int_device INNER JOIN int_det ON int_device.int_index = int_det.ref where int_device.dev_name = ? and int_det.int_name like ?", con)
        cmd.Parameters.AddWithValue("?", deviceused)
        cmd.Parameters.AddWithValue("?", name)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.Read Then
            name = dr(0)
            dr.Close()
            Return name
        End If
        dr.Close()
        cmd = New OleDbCommand("SELECT [" & riptbl & "].[int_name], [" & riptbl & "].[ip], [" & riptbl & "].[mask], [" & riptbl & "].[int_status] FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & rdevtble & "].[dev_name] = ? and [" & riptbl & "].[int_name] like ?", con)
        cmd.Parameters.AddWithValue("?", deviceused)
        cmd.Parameters.AddWithValue("?", name)
        dr = cmd.ExecuteReader
        If dr.Read Then
            name = dr(0) : ip = dr(1) : mask = dr(2) : up = dr(3)
        End If
        dr.Close()
        If device_cat <> "Router" Or ifacetype = "loopback" Then
            Return name
        End If

        dr = New OleDbCommand("SELECT max(int_index) FROM int_det", con).ExecuteReader
        dr.Read()
        intidx = Val(dr(0) & "") + 1
        dr.Close()
        cmd = New OleDbCommand("SELECT int_index FROM int_device where dev_name = ?", con)
        cmd.Parameters.AddWithValue("?", deviceused)
        dr = cmd.ExecuteReader
        If dr.Read Then
            idx = dr(0)
            dr.Close()
        Else
            dr.Close()
            dr = New OleDbCommand("SELECT max(int_index) FROM int_device", con).ExecuteReader
            dr.Read()
            idx = Val(dr(0) & "") + 1
            dr.Close()
            cmd = New OleDbCommand("INSERT into int_device (int_index,dev_name) values(?, ?)", con)
            cmd.Parameters.AddWithValue("?", idx)
            cmd.Parameters.AddWithValue("?", deviceused)
            cmd.ExecuteNonQuery()
        End If
        cmd = New OleDbCommand("INSERT into int_det (int_index,int_name,ip_add,mask_add,ref,encapsulation,clock_rate,int_state,bandwidth,description) values(?, ?, ?, ?, ?, '', '', ?, '', '')", con)
        cmd.Parameters.AddWithValue("?", intidx)
        cmd.Parameters.AddWithValue("?", name)
        cmd.Parameters.AddWithValue("?", ip)
        cmd.Parameters.AddWithValue("?", mask)
        cmd.Parameters.AddWithValue("?", idx)
        cmd.Parameters.AddWithValue("?", If(up, "up", "administratively down"))
        cmd.ExecuteNonQuery()
        Return name
    End Function

    ''' <summary>
    ''' Sets the current interface of the device in int_det (tbl "int_det": what show
    ''' running-config lists) or in route_ip (what ping and the lab's routing read).
    ''' </summary>
    Private Sub proctoupdate_interface(ByVal tbl As String, ByVal sets As String, ByVal ParamArray values() As Object)
        Dim cmd As OleDbCommand
        If tbl = "int_det" Then
            cmd = New OleDbCommand("UPDATE int_det SET " & sets & " where int_name = ? and ref in (select int_index from int_device where dev_name = ?)", con)
        Else
            cmd = New OleDbCommand("UPDATE " & riptbl & " SET " & sets & " where int_name = ? and ref in (select dev_no from " & rdevtble & " where dev_name = ?)", con)
        End If
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next
        cmd.Parameters.AddWithValue("?", interface_type)
        cmd.Parameters.AddWithValue("?", deviceused)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The device that has ip on an up interface: an int_det row in state "up", or a route_ip row
    ''' with int_status set. "" when there is none.
    ''' </summary>
    Private Function functoget_devforip(ByVal ip As String) As String
        Dim cmd As New OleDbCommand("SELECT int_device.dev_name FROM int_device INNER JOIN int_det ON int_device.int_index = int_det.ref where int_det.ip_add = ? and int_det.int_state = 'up'", con)
        cmd.Parameters.AddWithValue("?", ip)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        functoget_devforip = ""
        If dr.Read Then
            functoget_devforip = dr(0)
        End If
        dr.Close()
        If functoget_devforip = "" Then
            cmd = New OleDbCommand("SELECT [" & rdevtble & "].[dev_name] FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & riptbl & "].[ip] = ? and [" & riptbl & "].[int_status] = true", con)
            cmd.Parameters.AddWithValue("?", ip)
            dr = cmd.ExecuteReader
            If dr.Read Then
                functoget_devforip = dr(0)
            End If
            dr.Close()
        End If
    End Function

    Private Function functoget_pingtext(ByVal ip As String) As String
        Dim i As Integer
        Dim str As String
        If dev_used_ind = 3 Then
            str = "Pinging " & ip & " with 32 bytes of data:" & vbCrLf
            For i = 1 To 4
                str = str & vbCrLf & If(ping_success, "Reply from " & ip & ": bytes=32 time<1ms TTL=128", "Request timed out.")
            Next
            Return str & vbCrLf & vbCrLf & "Ping statistics for " & ip & ":" & vbCrLf & "    Packets: Sent = 4, Received = " & If(ping_success, "4, Lost = 0 (0% loss)", "0, Lost = 4 (100% loss)")
        End If
        Return "Type escape sequence to abort." & vbCrLf & "Sending 5, 100-byte ICMP Echos to " & ip & ", timeout is 2 seconds:" & vbCrLf _
            & If(ping_success, "!!!!!" & vbCrLf & "Success rate is 100 percent (5/5)", "....." & vbCrLf & "Success rate is 0 percent (0/5)")
    End Function

    ''' <summary>
    ''' The startup-config cell of the device, which copy tftp startup-config writes.
    ''' </summary>
    Private Function functoget_startupconfig() As String
        Dim str As String = ""
        Dim dr As OleDbDataReader = New OleDbCommand("SELECT [" & deviceused & "] from " & rvblestble & " where Config_Variable = 'startup-config'", con).ExecuteReader
        If dr.Read Then
            str = dr(0) & ""
        End If
        dr.Close()
        If Trim(str) = "" Or str = "nill" Then
            Return "startup-config is not present"
        End If
        ' The copy writes each line after a vbCrLf.
        If Strings.Left(str, 2) = vbCrLf Then
            str = Mid(str, 3)
        End If
        Return str
    End Function

    ''' <summary>
    ''' Puts show output in buffer1 for setcondforshowcmd; more than 20 lines are paged with
    ''' --MORE-- from line 20 on (lineno is the last line shown).
    ''' </summary>
    Private Sub proctoset_showbuffer(ByVal text As String)
        Dim lines() As String = Split(text, vbCrLf)
        showcmd = True
        If UBound(lines) >= 20 Then
            moredisp = True
            lineno = 19
            screens = (UBound(lines) + 20) \ 20
            buffer1 = text
        Else
            buffer1 = text & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' The PC's pcipv4prop row (hostname = deviceused): hostname, ipadd, macaddr, ipautomatic.
    ''' </summary>
    Private Function functoget_pcrow() As DataRow
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("select hostname,ipadd,macaddr,ipautomatic from pcipv4prop where hostname = '" & Replace(deviceused, "'", "''") & "'", con)
        da.Fill(dt)
        If dt.Rows.Count = 0 Then
            Return Nothing
        End If
        Return dt.Rows(0)
    End Function

    Private Function functoget_pcipconfig(ByVal all As Boolean) As String
        Dim row As DataRow = functoget_pcrow()
        Dim str As String = "Windows IP Configuration" & vbCrLf
        If row Is Nothing Then
            Return str & vbCrLf & "No adapter is configured."
        End If
        If all Then
            str = str & vbCrLf & "   Host Name . . . . . . . . . . . . : " & device & vbCrLf
        End If
        str = str & vbCrLf & "Ethernet adapter Local Area Connection:" & vbCrLf & vbCrLf
        If all Then
            str = str & "   Physical Address. . . . . . . . . : " & row(2) & vbCrLf _
                & "   DHCP Enabled. . . . . . . . . . . : " & If(row(3), "Yes", "No") & vbCrLf
        End If
        Return str & "   IP Address. . . . . . . . . . . . : " & If(row(1) & "" = "UA", "0.0.0.0", row(1))
    End Function

    Private Function proctodisp_ipconfigall() As String
        Return functoget_pcipconfig(True)
    End Function

    ''' <summary>
    ''' A PC that takes its address from DHCP gives it up (ipadd "UA").
    ''' </summary>
    Private Function proctodisp_ipconfigrelease() As String
        Dim row As DataRow = functoget_pcrow()
        If row Is Nothing OrElse Not row(3) Then
            Return "The operation failed as no adapter is in the state permissible for this operation."
        End If
        Dim cmd As New OleDbCommand("UPDATE pcipv4prop SET ipadd = 'UA' where hostname = ?", con)
        cmd.Parameters.AddWithValue("?", deviceused)
        cmd.ExecuteNonQuery()
        Return functoget_pcipconfig(False)
    End Function

    ''' <summary>
    ''' A PC that takes its address from DHCP gets the first address from the access point's
    ''' dhcp_startadd on (at most max_dhcpusers of them) that no other PC holds.
    ''' </summary>
    Private Function proctodisp_ipconfigrenew() As String
        Dim row As DataRow = functoget_pcrow()
        Dim dt As New DataTable
        Dim cmd As OleDbCommand
        Dim octets() As String
        Dim ip As String
        Dim dr As OleDbDataReader
        Dim held As Boolean
        Dim i As Integer
        If row Is Nothing OrElse Not row(3) Then
            Return "The operation failed as no adapter is in the state permissible for this operation."
        End If
        Dim da As New OleDbDataAdapter("select dhcp_startadd,max_dhcpusers from accpoint_setup_autoconfdhcp", con)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            octets = Split(dt.Rows(0)(0) & "", ".")
            For i = 0 To Val(dt.Rows(0)(1) & "") - 1
                If UBound(octets) <> 3 Then Exit For
                ip = octets(0) & "." & octets(1) & "." & octets(2) & "." & (Val(octets(3)) + i)
                cmd = New OleDbCommand("select * from pcipv4prop where ipadd = ? and hostname <> ?", con)
                cmd.Parameters.AddWithValue("?", ip)
                cmd.Parameters.AddWithValue("?", deviceused)
                dr = cmd.ExecuteReader
                held = dr.HasRows
                dr.Close()
                If Not held Then
                    cmd = New OleDbCommand("UPDATE pcipv4prop SET ipadd = ? where hostname = ?", con)
                    cmd.Parameters.AddWithValue("?", ip)
                    cmd.Parameters.AddWithValue("?", deviceused)
                    cmd.ExecuteNonQuery()
                    Return functoget_pcipconfig(False)
                End If
            Next
        End If
        Return "An error occurred while renewing interface Local Area Connection : unable to contact your DHCP server. Request has timed out."
    End Function

    ''' <summary>
    ''' The ARP table's rows of the other devices in the PC's arp -a layout.
    ''' </summary>
    Private Function proctodisp_pcarpdet() As String
        Dim row As DataRow = functoget_pcrow()
        Dim cmd As New OleDbCommand("select ip,mac_addr from ARP where dev_name <> ?", con)
        cmd.Parameters.AddWithValue("?", deviceused)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim str As String = ""
        While dr.Read
            str = str & vbCrLf & "  " & (dr(0) & "").PadRight(22) & (dr(1) & "").PadRight(22) & "dynamic"
        End While
        dr.Close()
        If str = "" Then
            Return "No ARP Entries Found"
        End If
        Return "Interface: " & If(row Is Nothing, "0.0.0.0", row(1)) & " --- 0x2" & vbCrLf _
            & "  Internet Address      Physical Address      Type" & str
    End Function

    ''' <summary>
    ''' The PC keeps no connections in the simulation, so only the table's head is shown.
    ''' </summary>
    Private Function proctodisp_netstatdet() As String
        Return "Active Connections" & vbCrLf & vbCrLf & "  Proto  Local Address          Foreign Address        State"
    End Function
End Class
