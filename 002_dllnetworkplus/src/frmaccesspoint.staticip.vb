' Handles the DHCP and MAC filter option buttons, the MAC filter list dialog, SSID key filtering
' and saving the static IP setup for the access point form. save_accpointstaticipconf gathers the
' form's text boxes into strings and writes "UA" for any name or address that is empty or
' incomplete. It then updates the accpoint_setup_staticip row for deviceused, or inserts one if
' none exists. buteditmacfilter_Click sets the shared wmacpdeny and blncheckforms values around a
' modal dialog, and all database work goes through the shared connection con.
Imports System.Data.OleDb
Partial Public Class frmaccesspoint
    Inherits System.Windows.Forms.Form

    Private Sub rdodhcpenable_CheckedChanged(sender As Object, e As EventArgs) Handles rdodhcpenable.CheckedChanged
        ' The handler runs on both check and uncheck, but it only acts when the button becomes
        ' checked, making the start IP, lease, user count and all three DNS address boxes
        ' editable.
        If rdodhcpenable.Checked = True Then
            DhcpStartIp1TextBox.ReadOnly = False
            txtclientlease.ReadOnly = False
            MaxDhcpUsersTextBox.ReadOnly = False
            Dns1Ip1TextBox.ReadOnly = False
            Dns1Ip2TextBox.ReadOnly = False
            Dns1Ip3TextBox.ReadOnly = False
            Dns1Ip4TextBox.ReadOnly = False
            Dns2Ip1TextBox.ReadOnly = False
            Dns2Ip2TextBox.ReadOnly = False
            Dns2Ip3TextBox.ReadOnly = False
            Dns2Ip4TextBox.ReadOnly = False
            Dns3Ip1TextBox.ReadOnly = False
            Dns3Ip2TextBox.ReadOnly = False
            Dns3Ip3TextBox.ReadOnly = False
            Dns3Ip4TextBox.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' The MAC filter pair works like the DHCP server pair: Enable unlocks the Prevent and Permit
    ''' choice and the list button, Disable locks them.
    ''' </summary>
    Private Sub rdowiremacenable_CheckedChanged(sender As Object, e As EventArgs) Handles rdowiremacenable.CheckedChanged
        If rdowiremacenable.Checked = True Then
            rdomacprevent.Enabled = True
            rdomacpermit.Enabled = True
            buteditmacfilter.Enabled = True
        End If
    End Sub

    Private Sub rdowiremacdisable_CheckedChanged(sender As Object, e As EventArgs) Handles rdowiremacdisable.CheckedChanged
        If rdowiremacdisable.Checked = True Then
            rdomacprevent.Enabled = False
            rdomacpermit.Enabled = False
            buteditmacfilter.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The list saves its MACs as permitted ("p") or prevented ("d"). Its closing clears
    ''' blncheckforms, so it is set again while this form stays open.
    ''' </summary>
    Private Sub buteditmacfilter_Click(sender As Object, e As EventArgs) Handles buteditmacfilter.Click
        ' wmacpdeny is set before the modal list opens, and it is the empty string when neither
        ' filter mode is checked.
        If rdomacpermit.Checked = True Then
            wmacpdeny = "p"
        ElseIf rdomacprevent.Checked = True Then
            wmacpdeny = "d"
        Else
            wmacpdeny = ""
        End If
        Dim macfilterlist As New frmmacaddfilterlist
        macfilterlist.ShowDialog(Me)
        blncheckforms = True
    End Sub

    ''' <summary>
    ''' Builds every column value first, defaulting blanks to "UA", and then upserts one row keyed
    ''' by deviceused. When DHCP is disabled, max_dhcpusers and cli_leasetime keep their Integer
    ''' default of 0.
    ''' </summary>
    Private Sub save_accpointstaticipconf()
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim interface_type, submask, defgateway As String
        submask = ""
        defgateway = ""
        interface_type = "FastEthernet0"
        Dim cli_leasetime, max_dhcpusers As Integer
        Dim localipadd As String = ""
        Dim dhcp_stad, dns_1, dns_2, dhcp_macadd, router_macadd, rtername, hnam, dname As String
        ' The router, host and domain names are saved as typed, or as "UA" when the box is empty.
        If Not txtroutername.Text = "" Then
            rtername = txtroutername.Text
        Else
            rtername = "UA"
        End If
        If Not txthostname.Text = "" Then
            hnam = txthostname.Text
        Else
            hnam = "UA"
        End If
        If Not txtdomainname.Text = "" Then
            dname = txtdomainname.Text
        Else
            dname = "UA"
        End If
        If rdodhcpenable.Checked = True Then
            If Not DhcpStartIp1TextBox.Text = "" Then
                ' The label text and the box text are joined directly, with no dot added, unlike
                ' the four-box addresses below.
                dhcp_stad = lbldhcpstartip1.Text & DhcpStartIp1TextBox.Text
            Else
                dhcp_stad = "UA"
            End If
            ' Val reads only the leading number, so "50x" saves 50 and an empty box saves 0.
            max_dhcpusers = Val(MaxDhcpUsersTextBox.Text)
            ' The lease is read the same way, as save_accpointdhcpconf does, so an empty box saves 0.
            cli_leasetime = Val(txtclientlease.Text)
            ' The DHCP MAC is a fixed prefix followed by whatever CreateMacAddr returns. The
            ' router MAC starts as a copy of it and is replaced below if a full local IP is
            ' entered.
            dhcp_macadd = "00A0.c914."
            dhcp_macadd = dhcp_macadd & modroutsim.CreateMacAddr()
            router_macadd = dhcp_macadd
        Else
            dhcp_stad = "UA"
            dhcp_macadd = "UA"
            router_macadd = "UA"
        End If
        If Not txtsetupstatic1dns1.Text = "" And Not txtsetupstatic2dns1.Text = "" And Not txtsetupstatic3dns1.Text = "" And Not txtsetupstatic4dns1.Text = "" Then
            dns_1 = txtsetupstatic1dns1.Text & "." & txtsetupstatic2dns1.Text & "." & txtsetupstatic3dns1.Text & "." & txtsetupstatic4dns1.Text
        Else
            dns_1 = "UA"
        End If

        If Not txtstatic1dns2.Text = "" And Not txtstatic2dns2.Text = "" And Not txtstatic3dns2.Text = "" And Not txtstatic4dns2.Text = "" Then
            dns_2 = txtstatic1dns2.Text & "." & txtstatic2dns2.Text & "." & txtstatic3dns2.Text & "." & txtstatic4dns2.Text
        Else
            dns_2 = "UA"
        End If
        ' A complete local IP gives the router its own MAC from a separate CreateMacAddr call.
        ' Without one, router_macadd keeps the DHCP value, or "UA" when DHCP is disabled.
        If Not txtsetuplocalip1.Text = "" And Not txtsetuplocalip2.Text = "" And Not txtsetuplocalip3.Text = "" And Not txtsetuplocalip4.Text = "" Then
            localipadd = txtsetuplocalip1.Text & "." & txtsetuplocalip2.Text & "." & txtsetuplocalip3.Text & "." & txtsetuplocalip4.Text
            router_macadd = "00A0.c914."
            router_macadd = router_macadd & modroutsim.CreateMacAddr()
        Else
            localipadd = "UA"
        End If
        If Not txtsetupsubmask1.Text = "" And Not txtsetupsubmask2.Text = "" And Not txtsetupsubmask3.Text = "" And Not txtsetupsubmask4.Text = "" Then
            submask = txtsetupsubmask1.Text & "." & txtsetupsubmask2.Text & "." & txtsetupsubmask3.Text & "." & txtsetupsubmask4.Text
        Else
            submask = "UA"
        End If
        If Not txtsetupgateway1.Text = "" And Not txtsetupgateway2.Text = "" And Not txtsetupgateway3.Text = "" And Not txtsetupgateway4.Text = "" Then
            defgateway = txtsetupgateway1.Text & "." & txtsetupgateway2.Text & "." & txtsetupgateway3.Text & "." & txtsetupgateway4.Text
        Else
            defgateway = "UA"
        End If
        ' This select only decides between update and insert; its rows are never read.
        mycmd = New OleDbCommand("select * from accpoint_setup_staticip where hostname=? ", con)
        mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
        myreader = mycmd.ExecuteReader
        If myreader.HasRows Then
            ' OleDb fills the ? placeholders by position and ignores the parameter names, so the
            ' Add calls must follow the column order in the SQL, with hostname last for the where
            ' clause.
            mycmd = New OleDbCommand("update accpoint_setup_staticip set localip_add=?,local_subnetmask=?,def_gateway=?, dhcp_startadd=?,max_dhcpusers=?,client_leasetime=?,staticdns1=?,staticdns2=?,interfacetype=?,dhcpmacadd=?,router_macadd=?,router_name=?,host_name=?,domain_name=? where hostname=? ", con)
            mycmd.Parameters.AddWithValue("@localip_add", localipadd)
            mycmd.Parameters.AddWithValue("@local_subnetmask", submask)
            mycmd.Parameters.AddWithValue("@def_gateway", defgateway)
            mycmd.Parameters.AddWithValue("@dhcp_startadd", dhcp_stad)
            mycmd.Parameters.AddWithValue("@max_dhcpusers", max_dhcpusers)
            mycmd.Parameters.AddWithValue("@client_leasetime", cli_leasetime)
            mycmd.Parameters.AddWithValue("@staticdns1", dns_1)
            mycmd.Parameters.AddWithValue("@staticdns2", dns_2)
            mycmd.Parameters.AddWithValue("@interfacetype", interface_type)
            mycmd.Parameters.AddWithValue("@dhcpmacadd", dhcp_macadd)
            mycmd.Parameters.AddWithValue("@router_macadd", router_macadd)
            mycmd.Parameters.AddWithValue("@router_name", rtername)
            mycmd.Parameters.AddWithValue("@host_name", hnam)
            mycmd.Parameters.AddWithValue("@domain_name", dname)
            mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
            mycmd.ExecuteNonQuery()
        Else
            ' Here hostname is the ninth column in the insert list, so its parameter is added
            ' ninth, between staticdns2 and interfacetype.
            mycmd = New OleDbCommand("insert into accpoint_setup_staticip(localip_add,local_subnetmask,def_gateway,dhcp_startadd,max_dhcpusers,client_leasetime,staticdns1,staticdns2,hostname,interfacetype,dhcpmacadd,router_macadd,router_name,host_name,domain_name) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            mycmd.Parameters.AddWithValue("@localip_add", localipadd)
            mycmd.Parameters.AddWithValue("@local_subnetmask", submask)
            mycmd.Parameters.AddWithValue("@def_gateway", defgateway)
            mycmd.Parameters.AddWithValue("@dhcp_startadd", dhcp_stad)
            mycmd.Parameters.AddWithValue("@max_dhcpusers", max_dhcpusers)
            mycmd.Parameters.AddWithValue("@client_leasetime", cli_leasetime)
            mycmd.Parameters.AddWithValue("@staticdns1", dns_1)
            mycmd.Parameters.AddWithValue("@staticdns2", dns_2)
            mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
            mycmd.Parameters.AddWithValue("@interfacetype", interface_type)
            mycmd.Parameters.AddWithValue("@dhcpmacadd", dhcp_macadd)
            mycmd.Parameters.AddWithValue("@router_macadd", router_macadd)
            mycmd.Parameters.AddWithValue("@router_name", rtername)
            mycmd.Parameters.AddWithValue("@host_name", hnam)
            mycmd.Parameters.AddWithValue("@domain_name", dname)
            mycmd.ExecuteNonQuery()
        End If
        ' The reader is closed only after the update or insert has run.
        myreader.Close()
    End Sub

    Private Sub txtssidname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtssidname.KeyPress
        ' Letters, digits, whitespace and control keys such as Backspace pass through; any other
        ' character, such as '-' or '_', is dropped by marking the key handled.
        If Char.IsDigit(e.KeyChar) Or Char.IsLetter(e.KeyChar) Or Char.IsControl(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub


End Class
