' Edits one access point's saved setup and wireless settings in a Windows Forms dialog backed by
' an OleDb database, keyed on the hostname held in deviceused. On load the form goes to the Setup
' page, and the connection-type combo pulls either the DHCP row or the static IP row into the
' controls, while the wireless row fills the wireless page. Save writes the setup table for the
' chosen connection type and then the accpoint_wireless row, then closes the form; each write
' first selects by hostname to choose between update and insert. Empty inputs are stored as "UA"
' and the loaders skip "UA" when filling controls, so the save and load sides must keep using the
' same marker. Every command runs on the shared connection con, which must already be open.
Imports System.Data.OleDb

Partial Public Class frmaccesspoint
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Collects each wireless value with a default for empty or unselected input, saves the setup
    ''' table for the current connection type, upserts the wireless row and closes the form. A
    ''' connection-type text other than the two known items saves no setup row, but the wireless row
    ''' is still written.
    ''' </summary>
    Private Sub butwirelesssave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butwirelesssave.Click

        Dim sqlc As OleDbCommand
        Dim sqlr As OleDbDataReader

        Dim setup_wire_wlanauto As String = ""
        Dim setup_wire_ssidbroadcast As String = ""
        Dim setup_wire_securitypass As String = ""
        Dim setup_wire_securitytype As String = ""
        Dim setup_wire_macfilter As String = ""
        Dim setup_wire_ssidname As String = ""
        Dim channel As String = ""

        If cmbbasicsetup.Text = "Automatic Configuration - DHCP" Then
            save_accpointdhcpconf()
        ElseIf cmbbasicsetup.Text = "Static IP" Then
            save_accpointstaticipconf()
        End If

        ' This is always "Manual". populate_accesspointwirelessfromtable checks rdowiremanual only
        ' when column 0 equals "Manual", so every row saved here reloads with that radio checked.
        setup_wire_wlanauto = "Manual"

        '###### WIRELESS CHANNEL ##############################

        channel = cmbwirelesschannel.Text

        ' An empty channel falls back to the fixed entry "6- 2.437GHz", so this path never stores
        ' an empty channel.
        If channel = "" Then
            channel = "6- 2.437GHz"
        End If


        '###### WIRELESS SSID ################################
        If rdossidenable.Checked = True Then
            setup_wire_ssidbroadcast = "Enable"
        ElseIf rdossiddisable.Checked = True Then
            setup_wire_ssidbroadcast = "Disable"
        Else
            ' When neither radio is checked the value is "Disable", the same as an explicit
            ' Disable. On reload this checks rdossiddisable rather than leaving both radios clear.
            setup_wire_ssidbroadcast = "Disable"
        End If


        setup_wire_securitytype = cmbsecmode.Text

        ' An unselected security mode is stored as "Disable". The loader writes it straight back
        ' into cmbsecmode without skipping it.
        If setup_wire_securitytype = "" Then
            setup_wire_securitytype = "Disable"
        End If

        ' An empty password is stored as "UA". The loader skips "UA", so the textbox keeps its
        ' designer value on reload.
        If txtweppassword.Text <> "" Then
            setup_wire_securitypass = txtweppassword.Text
        Else
            setup_wire_securitypass = "UA"
        End If

        ' This follows the same defaulting as the SSID broadcast radios: neither checked stores
        ' "Disable".
        If rdowiremacenable.Checked = True Then
            setup_wire_macfilter = "Enable"
        ElseIf rdowiremacdisable.Checked = True Then
            setup_wire_macfilter = "Disable"
        Else
            setup_wire_macfilter = "Disable"
        End If

        setup_wire_ssidname = txtssidname.Text
        ' IIf evaluates both branches and returns Object, which is converted back to String. An
        ' empty name becomes "UA", e.g. "" gives "UA" and "lab" stays "lab".
        setup_wire_ssidname = IIf(setup_wire_ssidname = "", "UA", setup_wire_ssidname)

        ' The reader is used only as an existence check: HasRows chooses update or insert for this
        ' hostname. It stays open until after the write below.
        sqlc = New OleDbCommand("select * from accpoint_wireless where hostname=?", con)
        ' If(deviceused, "") turns a Nothing hostname into an empty string, so the query never
        ' binds a null.
        sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
        sqlr = sqlc.ExecuteReader

        If sqlr.HasRows = True Then

            ' OleDb binds ? markers by position, so the parameter names are ignored and the
            ' AddWithValue order must match the marker order. Hostname is added last for the where
            ' clause.
            sqlc = New OleDbCommand("update accpoint_wireless set wireless_conf=?,wireless_netmode=?,wireless_netname=?,wireless_channel=?,wireless_broadcast=?,wireless_secmode=?,wireless_macfilter=?,wireless_secpass=? where hostname=?", con)
            sqlc.Parameters.AddWithValue("@wireless_conf", setup_wire_wlanauto)
            sqlc.Parameters.AddWithValue("@wireless_netmode", txtwirenetwmode.Text)
            sqlc.Parameters.AddWithValue("@wireless_netname", setup_wire_ssidname)
            sqlc.Parameters.AddWithValue("@wireless_channel", channel)
            sqlc.Parameters.AddWithValue("@wireless_broadcast", setup_wire_ssidbroadcast)
            sqlc.Parameters.AddWithValue("@wireless_secmode", setup_wire_securitytype)
            sqlc.Parameters.AddWithValue("@wireless_macfilter", setup_wire_macfilter)
            sqlc.Parameters.AddWithValue("@wireless_secpass", setup_wire_securitypass)
            sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
            sqlc.ExecuteNonQuery()

        Else

            ' The values are the same as in the update, but hostname comes before wireless_secpass
            ' to follow this column list. Swapping those two lines would store the password in the
            ' hostname column.
            sqlc = New OleDbCommand("insert into accpoint_wireless(wireless_conf,wireless_netmode,wireless_netname,wireless_channel,wireless_broadcast,wireless_secmode,wireless_macfilter,hostname,wireless_secpass) values(?,?,?,?,?,?,?,?,?)", con)
            sqlc.Parameters.AddWithValue("@wireless_conf", setup_wire_wlanauto)
            sqlc.Parameters.AddWithValue("@wireless_netmode", txtwirenetwmode.Text)
            sqlc.Parameters.AddWithValue("@wireless_netname", setup_wire_ssidname)
            sqlc.Parameters.AddWithValue("@wireless_channel", channel)
            sqlc.Parameters.AddWithValue("@wireless_broadcast", setup_wire_ssidbroadcast)
            sqlc.Parameters.AddWithValue("@wireless_secmode", setup_wire_securitytype)
            sqlc.Parameters.AddWithValue("@wireless_macfilter", setup_wire_macfilter)
            sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
            sqlc.Parameters.AddWithValue("@wireless_secpass", setup_wire_securitypass)
            sqlc.ExecuteNonQuery()

        End If

        ' The reader is closed only after the update or insert has run on the same connection.
        sqlr.Close()

        Me.Close()

    End Sub
    ''' <summary>
    ''' Builds the DHCP setup row from the router, host-name and DHCP controls, with "UA" for each
    ''' empty field. When DHCP is disabled the start address, both DNS servers and the DHCP MAC are
    ''' stored as "UA", while max users and lease time stay 0.
    ''' </summary>
    Private Sub save_accpointdhcpconf()

        Dim sqlc As OleDbCommand
        Dim sqlr As OleDbDataReader

        ' The interface type is fixed for every saved row; no control feeds it.
        Dim setupautodhcp_interfacetype As String = "FastEthernet0"
        ' Integers default to 0. When DHCP is disabled these are never assigned, so their columns
        ' receive 0 rather than "UA".
        Dim setupautodhcp_maxdhcpusers As Integer, setupautodhcp_clientleaseminutes As Integer
        Dim setupautodhcp_localadd, setupautodhcp_subnetmask, setupautodhcp_dhcpstartadd, setupautodhcp_staticdns1, setupautodhcp_staticdns2, setupautodhcp_dhcpmacadd, setupautodhcp_routermacadd, setupautodhcp_routername As String

        If txtroutername.Text <> "" Then
            setupautodhcp_routername = txtroutername.Text
        Else
            setupautodhcp_routername = "UA"
        End If

        Dim setupautodhcp_hostname As String
        If txthostname.Text <> "" Then
            setupautodhcp_hostname = txthostname.Text
        Else
            setupautodhcp_hostname = "UA"
        End If

        Dim setupautodhcp_domainname As String
        If txtdomainname.Text <> "" Then
            setupautodhcp_domainname = txtdomainname.Text
        Else
            setupautodhcp_domainname = "UA"
        End If

        ' All four octet boxes must be filled. If any box is empty, both the local address and the
        ' router MAC are stored as "UA". For example, w, x, y and an empty fourth box give "UA"
        ' and "UA".
        If txtlocalip1.Text <> "" And txtlocalip2.Text <> "" And txtlocalip3.Text <> "" And txtlocalip4.Text <> "" Then
            setupautodhcp_localadd = txtlocalip1.Text + "." + txtlocalip2.Text + "." + txtlocalip3.Text + "." + txtlocalip4.Text
            ' The router MAC is the fixed prefix followed by whatever CreateMacAddr returns. It is
            ' regenerated on every save but reaches the table only on insert, because the update
            ' below does not set it.
            setupautodhcp_routermacadd = "00A0.c914."
            setupautodhcp_routermacadd &= CreateMacAddr()
        Else
            setupautodhcp_localadd = "UA"
            setupautodhcp_routermacadd = "UA"
        End If

        If cmblocalsubmask.Text <> "" Then
            setupautodhcp_subnetmask = cmblocalsubmask.Text
        Else
            setupautodhcp_subnetmask = "UA"
        End If

        If rdodhcpenable.Checked = True Then

            If DhcpStartIp1TextBox.Text <> "" Then
                ' lbldhcpstartip1 holds the first three octets with a trailing dot. For example,
                ' "w.x.y." plus "z" gives "w.x.y.z". The loaders split the stored value back into
                ' this label and textbox.
                setupautodhcp_dhcpstartadd = lbldhcpstartip1.Text + DhcpStartIp1TextBox.Text
            Else
                setupautodhcp_dhcpstartadd = "UA"
            End If

            ' Val reads leading digits and returns 0 for empty or non-numeric text, so "50abc"
            ' gives 50 and "" gives 0. A value beyond Integer range makes CInt throw.
            setupautodhcp_maxdhcpusers = CInt(Val(MaxDhcpUsersTextBox.Text))
            setupautodhcp_clientleaseminutes = CInt(Val(txtclientlease.Text))
            setupautodhcp_dhcpmacadd = "00A0.c914."
            setupautodhcp_dhcpmacadd &= CreateMacAddr()

            ' The And operator evaluates all four comparisons. One empty box makes the whole
            ' server "UA".
            If Dns1Ip1TextBox.Text <> "" And Dns1Ip2TextBox.Text <> "" And Dns1Ip3TextBox.Text <> "" And Dns1Ip4TextBox.Text <> "" Then
                setupautodhcp_staticdns1 = Dns1Ip1TextBox.Text + "." + Dns1Ip2TextBox.Text + "." + Dns1Ip3TextBox.Text + "." + Dns1Ip4TextBox.Text
            Else
                setupautodhcp_staticdns1 = "UA"
            End If

            If Dns2Ip1TextBox.Text <> "" And Dns2Ip2TextBox.Text <> "" And Dns2Ip3TextBox.Text <> "" And Dns2Ip4TextBox.Text <> "" Then
                setupautodhcp_staticdns2 = Dns2Ip1TextBox.Text + "." + Dns2Ip2TextBox.Text + "." + Dns2Ip3TextBox.Text + "." + Dns2Ip4TextBox.Text
            Else
                setupautodhcp_staticdns2 = "UA"
            End If

        Else

            ' The DHCP fields are ignored while disabled, even if they still show text loaded
            ' earlier.
            setupautodhcp_dhcpstartadd = "UA"
            setupautodhcp_staticdns1 = "UA"
            setupautodhcp_staticdns2 = "UA"
            setupautodhcp_dhcpmacadd = "UA"

        End If

        ' This is the same existence check as the wireless save: any row for the hostname switches
        ' to update.
        sqlc = New OleDbCommand("select * from accpoint_setup_autoconfdhcp where hostname=?", con)
        sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
        sqlr = sqlc.ExecuteReader

        If sqlr.HasRows = True Then

            ' The update leaves dhcpmacadd and router_macadd untouched, so the generated MACs are
            ' kept from the first insert for this hostname. Hostname is bound last for the where
            ' clause.
            sqlc = New OleDbCommand("update accpoint_setup_autoconfdhcp set localip_add=?,local_subnetmask=?,dhcp_startadd=?,max_dhcpusers=?,client_leasetime=?,staticdns1=?,staticdns2=?,interfacetype=?,router_name=?,host_name=?,domain_name=? where hostname=? ", con)
            sqlc.Parameters.AddWithValue("@localip_add", setupautodhcp_localadd)
            sqlc.Parameters.AddWithValue("@local_subnetmask", setupautodhcp_subnetmask)
            sqlc.Parameters.AddWithValue("@dhcp_startadd", setupautodhcp_dhcpstartadd)
            sqlc.Parameters.AddWithValue("@max_dhcpusers", setupautodhcp_maxdhcpusers)
            sqlc.Parameters.AddWithValue("@client_leasetime", setupautodhcp_clientleaseminutes)
            sqlc.Parameters.AddWithValue("@staticdns1", setupautodhcp_staticdns1)
            sqlc.Parameters.AddWithValue("@staticdns2", setupautodhcp_staticdns2)
            sqlc.Parameters.AddWithValue("@interfacetype", setupautodhcp_interfacetype)
            sqlc.Parameters.AddWithValue("@router_name", setupautodhcp_routername)
            sqlc.Parameters.AddWithValue("@host_name", setupautodhcp_hostname)
            sqlc.Parameters.AddWithValue("@domain_name", setupautodhcp_domainname)
            sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
            sqlc.ExecuteNonQuery()

        Else

            ' Fourteen values are bound by position. Hostname is eighth, matching its place in the
            ' column list.
            sqlc = New OleDbCommand("insert into accpoint_setup_autoconfdhcp(localip_add,local_subnetmask,dhcp_startadd,max_dhcpusers,client_leasetime,staticdns1,staticdns2,hostname,interfacetype,dhcpmacadd,router_macadd,router_name,host_name,domain_name) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            sqlc.Parameters.AddWithValue("@localip_add", setupautodhcp_localadd)
            sqlc.Parameters.AddWithValue("@local_subnetmask", setupautodhcp_subnetmask)
            sqlc.Parameters.AddWithValue("@dhcp_startadd", setupautodhcp_dhcpstartadd)
            sqlc.Parameters.AddWithValue("@max_dhcpusers", setupautodhcp_maxdhcpusers)
            sqlc.Parameters.AddWithValue("@client_leasetime", setupautodhcp_clientleaseminutes)
            sqlc.Parameters.AddWithValue("@staticdns1", setupautodhcp_staticdns1)
            sqlc.Parameters.AddWithValue("@staticdns2", setupautodhcp_staticdns2)
            sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
            sqlc.Parameters.AddWithValue("@interfacetype", setupautodhcp_interfacetype)
            sqlc.Parameters.AddWithValue("@dhcpmacadd", setupautodhcp_dhcpmacadd)
            sqlc.Parameters.AddWithValue("@router_macadd", setupautodhcp_routermacadd)
            sqlc.Parameters.AddWithValue("@router_name", setupautodhcp_routername)
            sqlc.Parameters.AddWithValue("@host_name", setupautodhcp_hostname)
            sqlc.Parameters.AddWithValue("@domain_name", setupautodhcp_domainname)
            sqlc.ExecuteNonQuery()

        End If

        sqlr.Close()

    End Sub
    ''' <summary>
    ''' Closes without saving. frmaccesspoint_FormClosing clears blncheckforms on every close too.
    ''' </summary>
    Private Sub butwirelesscancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butwirelesscancel.Click

        blncheckforms = False

        Me.Close()

    End Sub
    ''' <summary>
    ''' Shows the Setup page by relabelling the four step buttons, showing the setup panel and
    ''' hiding the wireless one.
    ''' </summary>
    Private Sub butsetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsetup.Click

        WizardStepButton1.Text = "Basic Setup"
        WizardStepButton2.Text = "DDNS"
        WizardStepButton3.Text = "MAC Address Clone"
        WizardStepButton4.Text = "Advanced Routing"
        lbltext.Text = "Setup"
        basicsetuptablepanellayout.Visible = True
        wirelesstablepanellayout.Visible = False

        ' These row sizes are the reverse of butwireless_Click, so switching pages swaps which row
        ' holds the content.
        Me.TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Percent
        Me.TableLayoutPanel1.RowStyles(2).Height = 70
        Me.TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles(3).Height = 3
        ' Only the first step button stays enabled.
        WizardStepButton2.Enabled = False
        WizardStepButton3.Enabled = False
        WizardStepButton4.Enabled = False

        ' Only the active page's button is highlighted; the other three turn grey.
        butsetup.BackColor = Color.CornflowerBlue
        butwireless.BackColor = Color.FromKnownColor(KnownColor.GrayText)
        butsecurity.BackColor = Color.FromKnownColor(KnownColor.GrayText)
        butapplgam.BackColor = Color.FromKnownColor(KnownColor.GrayText)

    End Sub

    ''' <summary>
    ''' Gives the same page state as butsetup_Click, without the button colours, and then sets the
    ''' initial connection type and panel layout.
    ''' </summary>
    Private Sub defsettingonformload()

        WizardStepButton1.Text = "Basic Setup"
        WizardStepButton2.Text = "DDNS"
        WizardStepButton3.Text = "MAC Address Clone"
        WizardStepButton4.Text = "Advanced Routing"
        WizardStepButton2.Enabled = False
        WizardStepButton3.Enabled = False
        WizardStepButton4.Enabled = False
        lbltext.Text = "Setup"
        Me.TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Percent
        Me.TableLayoutPanel1.RowStyles(2).Height = 70
        Me.TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles(3).Height = 3

        basicsetuptablepanellayout.Visible = True
        wirelesstablepanellayout.Visible = False

        ' Index 0 is expected to be the DHCP item. The panel positions below match the DHCP branch
        ' of cmbbasicsetup_SelectedIndexChanged.
        cmbbasicsetup.SelectedIndex = 0
        panelrouterip.Visible = True
        ' The router panel sits at the top with the DHCP panel below it at y=307. The static panel
        ' stays hidden until "Static IP" is chosen.
        panelrouterip.Location = New Point(19, 31)
        panelautodhcpip.Visible = True
        panelautodhcpip.Location = New Point(19, 307)
        panelstaticip.Visible = False

    End Sub
    ''' <summary>
    ''' Reads the accpoint_setup_staticip row for deviceused into the static panel, the DHCP fields
    ''' and the name boxes. With no row, every string stays "" and both integers stay 0.
    ''' </summary>
    Private Sub populate_accesspointstaticipfromtable()

        Dim sqlc As OleDbCommand
        Dim sqlr As OleDbDataReader

        Dim setupstaticip_localadd As String = ""
        Dim setupstaticip_subnetmask As String = ""
        Dim setupstaticip_defgateway As String = ""
        Dim setupstaticip_dhcpstartadd As String = ""
        Dim setupstaticip_staticdns1 As String = ""
        Dim setupstaticip_staticdns2 As String = ""
        Dim setupstaticip_maxdhcpusers As Integer
        Dim setupstaticip_clientleaseminutes As Integer
        Dim setupstaticip_routername As String = ""
        Dim setupstaticip_hostname As String = ""
        Dim setupstaticip_domainname As String = ""

        sqlc = New OleDbCommand("select * from accpoint_setup_staticip where hostname=?", con)
        sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
        sqlr = sqlc.ExecuteReader

        If sqlr.HasRows = True Then

            sqlr.Read()
            ' Columns are read by position (0–7 and 12–14), so this depends on the table's column
            ' order.
            setupstaticip_localadd = sqlr(0)
            setupstaticip_subnetmask = sqlr(1)
            setupstaticip_defgateway = sqlr(2)
            setupstaticip_dhcpstartadd = sqlr(3)
            setupstaticip_maxdhcpusers = sqlr(4)
            setupstaticip_clientleaseminutes = sqlr(5)
            setupstaticip_staticdns1 = sqlr(6)
            setupstaticip_staticdns2 = sqlr(7)
            setupstaticip_routername = sqlr(12)
            setupstaticip_hostname = sqlr(13)
            setupstaticip_domainname = sqlr(14)

        End If

        sqlr.Close()

        ' Split of "UA" or "" gives a single element (UBound 0), which the checks below treat as
        ' no value. A dotted quad gives four elements (UBound 3).
        Dim splitip() As String = Split(setupstaticip_localadd, ".")
        Dim dhcpstartip1() As String = Split(setupstaticip_dhcpstartadd, ".")
        Dim splitdns1() As String = Split(setupstaticip_staticdns1, ".")
        Dim splitdns2() As String = Split(setupstaticip_staticdns2, ".")

        'If there is a value in the dhcp start ip field, bring value to the dhcp enable fields, and disable the dhcp disable fields.
        If UBound(dhcpstartip1) > 0 Then

            ' A stored start address checks the enable radio and unlocks the DHCP controls. It
            ' also puts the first three octets into the label and the fourth into the textbox, the
            ' reverse of the save.
            rdodhcpdisable.Checked = False
            rdodhcpenable.Checked = True
            enabledhpcontrols()
            lbldhcpstartip1.Text = dhcpstartip1(0) + "." + dhcpstartip1(1) + "." + dhcpstartip1(2) + "."
            DhcpStartIp1TextBox.Text = dhcpstartip1(3)

        Else

            ' No start address locks the DHCP controls, and save_accpointdhcpconf then stores "UA"
            ' for them.
            rdodhcpdisable.Checked = True
            rdodhcpenable.Checked = False
            disabledhcpcontrols()

        End If

        If UBound(splitip) > 0 Then

            txtsetuplocalip1.Text = splitip(0)
            txtsetuplocalip2.Text = splitip(1)
            txtsetuplocalip3.Text = splitip(2)
            txtsetuplocalip4.Text = splitip(3)

        End If

        ' Mask and gateway are tested against "UA" and "" directly rather than by part count.
        If setupstaticip_subnetmask <> "UA" And setupstaticip_subnetmask <> "" Then

            splitip = Split(setupstaticip_subnetmask, ".")
            txtsetupsubmask1.Text = splitip(0)
            txtsetupsubmask2.Text = splitip(1)
            txtsetupsubmask3.Text = splitip(2)
            txtsetupsubmask4.Text = splitip(3)

        End If

        If setupstaticip_defgateway <> "UA" And setupstaticip_defgateway <> "" Then

            splitip = Split(setupstaticip_defgateway, ".")
            txtsetupgateway1.Text = splitip(0)
            txtsetupgateway2.Text = splitip(1)
            txtsetupgateway3.Text = splitip(2)
            txtsetupgateway4.Text = splitip(3)

        End If


        If UBound(splitdns1) > 0 Then

            txtsetupstatic1dns1.Text = splitdns1(0)
            txtsetupstatic2dns1.Text = splitdns1(1)
            txtsetupstatic3dns1.Text = splitdns1(2)
            txtsetupstatic4dns1.Text = splitdns1(3)

        End If

        If UBound(splitdns2) > 0 Then

            txtstatic1dns2.Text = splitdns2(0)
            txtstatic2dns2.Text = splitdns2(1)
            txtstatic3dns2.Text = splitdns2(2)
            txtstatic4dns2.Text = splitdns2(3)

        End If


        ' An Integer compared with Nothing is compared with 0, so a stored 0 leaves
        ' MaxDhcpUsersTextBox unchanged.
        If setupstaticip_maxdhcpusers <> Nothing Then
            MaxDhcpUsersTextBox.Text = setupstaticip_maxdhcpusers
        End If

        ' The lease time is always written, so a device with no row shows "0".
        txtclientlease.Text = setupstaticip_clientleaseminutes

        If setupstaticip_routername <> "UA" Then
            txtroutername.Text = setupstaticip_routername
        End If

        ' "" occurs only when no row was read, so a new device shows deviceused as its host name.
        ' A stored "UA" leaves the box unchanged.
        If setupstaticip_hostname = "" Then

            setupstaticip_hostname = deviceused
            txthostname.Text = setupstaticip_hostname

        ElseIf setupstaticip_hostname <> "UA" Then

            txthostname.Text = setupstaticip_hostname

        End If

        If setupstaticip_domainname <> "UA" Then
            txtdomainname.Text = setupstaticip_domainname
        End If


    End Sub
    ''' <summary>
    ''' Works like the static loader, but reads accpoint_setup_autoconfdhcp into the subnet combo,
    ''' the router-panel local IP boxes and the Dns1/Dns2 boxes.
    ''' </summary>
    Private Sub populatesetupinfo_fromautodhcpaccpointtable()

        Dim sqlc As OleDbCommand
        Dim sqlr As OleDbDataReader

        Dim setupautodhcp_localadd As String = ""
        Dim setupautodhcp_subnetmask As String = ""
        Dim setupautodhcp_dhcpstartadd As String = ""
        Dim setupautodhcp_staticdns1 As String = ""
        Dim setupautodhcp_staticdns2 As String = ""
        Dim setupautodhcp_maxdhcpusers As Integer
        Dim setupautodhcp_clientleaseminutes As Integer
        Dim setupautodhcp_routername As String = ""
        Dim setupautodhcp_hostname As String = ""
        Dim setupautodhcp_domainname As String = ""

        sqlc = New OleDbCommand("select * from accpoint_setup_autoconfdhcp where hostname=?", con)
        sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
        sqlr = sqlc.ExecuteReader

        If sqlr.HasRows = True Then

            sqlr.Read()
            ' Columns are read by position (0–6 and 11–13). Those numbers are one lower than the
            ' static table's because this table has no gateway column.
            setupautodhcp_localadd = sqlr(0)
            setupautodhcp_subnetmask = sqlr(1)
            setupautodhcp_dhcpstartadd = sqlr(2)
            setupautodhcp_maxdhcpusers = sqlr(3)
            setupautodhcp_clientleaseminutes = sqlr(4)
            setupautodhcp_staticdns1 = sqlr(5)
            setupautodhcp_staticdns2 = sqlr(6)
            setupautodhcp_routername = sqlr(11)
            setupautodhcp_hostname = sqlr(12)
            setupautodhcp_domainname = sqlr(13)

        End If

        sqlr.Close()

        ' Only "UA" is skipped, so with no row the combo text is set to "".
        If setupautodhcp_subnetmask <> "UA" Then
            cmblocalsubmask.Text = setupautodhcp_subnetmask
        End If
        ' These splits follow the same rule as the static loader: "UA" or "" yields UBound 0 and
        ' is skipped.
        Dim dhcpstartip1() As String = Split(setupautodhcp_dhcpstartadd, ".")
        Dim splitip() As String = Split(setupautodhcp_localadd, ".")
        Dim splitdns1() As String = Split(setupautodhcp_staticdns1, ".")
        Dim splitdns2() As String = Split(setupautodhcp_staticdns2, ".")

        'If there is a value in the dhcp start ip field, bring value to the dhcp enable fields, and disable the dhcp disable fields.
        If UBound(dhcpstartip1) > 0 Then

            rdodhcpdisable.Checked = False
            rdodhcpenable.Checked = True
            enabledhpcontrols()
            lbldhcpstartip1.Text = dhcpstartip1(0) + "." + dhcpstartip1(1) + "." + dhcpstartip1(2) + "."
            DhcpStartIp1TextBox.Text = dhcpstartip1(3)

        Else

            rdodhcpdisable.Checked = True
            rdodhcpenable.Checked = False
            disabledhcpcontrols()

        End If

        If UBound(splitip) > 0 Then

            txtlocalip1.Text = splitip(0)
            txtlocalip2.Text = splitip(1)
            txtlocalip3.Text = splitip(2)
            txtlocalip4.Text = splitip(3)

        End If

        If UBound(splitdns1) > 0 Then

            Dns1Ip1TextBox.Text = splitdns1(0)
            Dns1Ip2TextBox.Text = splitdns1(1)
            Dns1Ip3TextBox.Text = splitdns1(2)
            Dns1Ip4TextBox.Text = splitdns1(3)

        End If

        If UBound(splitdns2) > 0 Then

            Dns2Ip1TextBox.Text = splitdns2(0)
            Dns2Ip2TextBox.Text = splitdns2(1)
            Dns2Ip3TextBox.Text = splitdns2(2)
            Dns2Ip4TextBox.Text = splitdns2(3)

        End If

        ' As in the static loader, 0 counts as Nothing and is not shown.
        If setupautodhcp_maxdhcpusers <> Nothing Then
            MaxDhcpUsersTextBox.Text = setupautodhcp_maxdhcpusers
        End If

        txtclientlease.Text = setupautodhcp_clientleaseminutes

        If setupautodhcp_routername <> "UA" Then
            txtroutername.Text = setupautodhcp_routername
        End If

        ' An empty host name (no row) falls back to deviceused. "UA" leaves the box unchanged.
        If setupautodhcp_hostname = "" Then

            setupautodhcp_hostname = deviceused
            txthostname.Text = setupautodhcp_hostname

        ElseIf setupautodhcp_hostname <> "UA" Then

            txthostname.Text = setupautodhcp_hostname

        End If

        If setupautodhcp_domainname <> "UA" Then
            txtdomainname.Text = setupautodhcp_domainname
        End If


    End Sub
    ''' <summary>
    ''' Unlocks the DHCP fields by clearing ReadOnly. Their text stays visible and selectable in
    ''' both states.
    ''' </summary>
    Private Sub enabledhpcontrols()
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
    End Sub
    ''' <summary>
    ''' Locks the same fields that enabledhpcontrols unlocks. Any values already in them remain
    ''' displayed.
    ''' </summary>
    Private Sub disabledhcpcontrols()
        DhcpStartIp1TextBox.ReadOnly = True
        txtclientlease.ReadOnly = True
        MaxDhcpUsersTextBox.ReadOnly = True
        Dns1Ip1TextBox.ReadOnly = True
        Dns1Ip2TextBox.ReadOnly = True
        Dns1Ip3TextBox.ReadOnly = True
        Dns1Ip4TextBox.ReadOnly = True
        Dns2Ip1TextBox.ReadOnly = True
        Dns2Ip2TextBox.ReadOnly = True
        Dns2Ip3TextBox.ReadOnly = True
        Dns2Ip4TextBox.ReadOnly = True
        Dns3Ip1TextBox.ReadOnly = True
        Dns3Ip2TextBox.ReadOnly = True
        Dns3Ip3TextBox.ReadOnly = True
        Dns3Ip4TextBox.ReadOnly = True
    End Sub


    ''' <summary>
    ''' The form opens on the Setup page with the first connection type, whose selection fills the
    ''' DHCP setup (cmbbasicsetup_SelectedIndexChanged), then shows the saved wireless row.
    ''' </summary>
    Private Sub frmaccesspoint_Load(sender As Object, e As EventArgs) Handles Me.Load
        defsettingonformload()
        populate_accesspointwirelessfromtable()
    End Sub

    ''' <summary>
    ''' Only CloseReason.UserClosing clears blncheckforms. Other close reasons leave it unchanged.
    ''' </summary>
    Private Sub frmaccesspoint_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                blncheckforms = False
        End Select
    End Sub

    ''' <summary>
    ''' "Static IP" shows the static panel above the router panel; the DHCP type shows the router
    ''' panel above the DHCP DNS panel, as on load. Each fills its panels from its own table.
    ''' </summary>
    Private Sub cmbbasicsetup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbbasicsetup.SelectedIndexChanged
        ' The texts must match the list items exactly; any other item changes neither the panels
        ' nor the fields.
        If cmbbasicsetup.Text = "Static IP" Then
            panelautodhcpip.Visible = False
            panelstaticip.Visible = True
            panelstaticip.Location = New Point(19, 31)
            panelrouterip.Location = New Point(19, 185)
            ' The static panel moves to the top and the router panel to y=185 below it. The DHCP
            ' DNS panel is hidden.
            populate_accesspointstaticipfromtable()
        ElseIf cmbbasicsetup.Text = "Automatic Configuration - DHCP" Then
            panelstaticip.Visible = False
            panelrouterip.Location = New Point(19, 31)
            panelautodhcpip.Visible = True
            panelautodhcpip.Location = New Point(19, 307)
            ' The load refills the shared DHCP, router-name and host-name controls, overwriting
            ' what the other table put there.
            populatesetupinfo_fromautodhcpaccpointtable()
        End If
    End Sub

    Private Sub cmbbasicsetup_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbbasicsetup.KeyPress, cmbsecmode.KeyPress
        ' Handled = True discards every typed character in both combos. Their text then changes
        ' only by picking a list item, which keeps it equal to the exact strings the save and
        ' selection code compare against.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The Wireless page: row 3 takes 70 percent and row 2 shrinks to 3 pixels.
    ''' </summary>
    Private Sub butwireless_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butwireless.Click

        ' Relabels the step buttons for the wireless page and swaps which layout panel is visible.
        WizardStepButton1.Text = "Basic Wireless Settings"
        WizardStepButton2.Text = "Wireless Security"
        WizardStepButton3.Text = "Wireless MAC Filter"
        WizardStepButton4.Text = "Advanced Wireless Settings"
        lbltext.Text = "Wireless"
        basicsetuptablepanellayout.Visible = False
        wirelesstablepanellayout.Visible = True

        Me.TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles(2).Height = 3
        Me.TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Percent
        Me.TableLayoutPanel1.RowStyles(3).Height = 70
        ' As on the Setup page, steps 2–4 are disabled and only the active page button is
        ' highlighted.
        WizardStepButton2.Enabled = False
        WizardStepButton3.Enabled = False
        WizardStepButton4.Enabled = False

        butwireless.BackColor = Color.CornflowerBlue
        butsetup.BackColor = Color.FromKnownColor(KnownColor.GrayText)
        butsecurity.BackColor = Color.FromKnownColor(KnownColor.GrayText)
        butapplgam.BackColor = Color.FromKnownColor(KnownColor.GrayText)

    End Sub

    ''' <summary>
    ''' This fills the wireless controls from the accpoint_wireless row for deviceused, skipping
    ''' "UA". With no row the controls keep their designer values.
    ''' </summary>
    Private Sub populate_accesspointwirelessfromtable()

        Dim sqlc As OleDbCommand
        Dim sqlr As OleDbDataReader

        ' The columns are read by position (0–6 and 8), so this depends on the accpoint_wireless
        ' column order.
        sqlc = New OleDbCommand("select * from accpoint_wireless where hostname=?", con)
        sqlc.Parameters.AddWithValue("@hostname", If(deviceused, ""))
        sqlr = sqlc.ExecuteReader

        If sqlr.HasRows = True Then

            sqlr.Read()
            ' The comparison between the column value and "Manual" is late-bound, so a non-Manual
            ' value unchecks the radio rather than leaving it as designed.
            rdowiremanual.Checked = (sqlr(0) = "Manual")
            txtwirenetwmode.Text = sqlr(1)
            If sqlr(2) <> "UA" Then
                txtssidname.Text = sqlr(2)
            End If
            cmbwirelesschannel.Text = sqlr(3)
            ' Both radios are set from the same column. A value other than "Enable" or "Disable"
            ' leaves both unchecked.
            rdossidenable.Checked = (sqlr(4) = "Enable")
            rdossiddisable.Checked = (sqlr(4) = "Disable")
            ' The security mode and channel are written back as stored, including the defaults the
            ' save applied.
            cmbsecmode.Text = sqlr(5)
            rdowiremacenable.Checked = (sqlr(6) = "Enable")
            rdowiremacdisable.Checked = (sqlr(6) = "Disable")
            If sqlr(8) <> "UA" Then
                txtweppassword.Text = sqlr(8)
            End If

        End If

        ' This form closes the reader only after the controls are filled. Nothing else runs on con
        ' while it is open.
        sqlr.Close()

    End Sub

End Class
