<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The access point, DHCP server and client table screens on a fresh database made from the
''' shipped SQL, each created as the router simulator creates it and driven through its handlers.
''' </summary>
Public Class AccessPointTests
    ''' <summary>
    ''' The database is built once for the whole class, so tests share it and each uses its own
    ''' device name to keep its rows apart; the assembly attribute keeps test classes from running
    ''' at the same time over the shared connection and global flags.
    ''' </summary>
    Shared Sub New()
        FreshDatabase()
    End Sub

    Private Shared Sub Exec(sql As String, ParamArray values() As Object)
        Dim cmd As New OleDbCommand(sql, con)
        For Each v In values
            cmd.Parameters.AddWithValue("@p", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Every column of every row goes into one flat array: three columns over ten rows give 30
    ''' values, and no row gives an empty array.
    ''' </summary>
    Private Shared Function Row(sql As String, dev As String) As Object()
        Dim cmd As New OleDbCommand(sql, con)
        ' The device name is the single parameter, so sql must hold exactly one ?.
        cmd.Parameters.AddWithValue("@p", dev)
        Dim r As OleDbDataReader = cmd.ExecuteReader()
        Dim values As New List(Of Object)
        While r.Read()
            For i = 0 To r.FieldCount - 1
                values.Add(r(i))
            Next
        End While
        r.Close()
        Return values.ToArray()
    End Function

    ' Raises a key event the way typing does (OnKeyPress / OnKeyDown) and returns Handled.
    Private Shared Function Press(ctl As Control, ch As Char) As Boolean
        Dim e As New KeyPressEventArgs(ch)
        ' OnKeyPress is protected, so reflection calls it; the control's handlers run, and a True
        ' result means the character was refused.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
        Return e.Handled
    End Function

    Private Shared Sub KeyDown(ctl As Control, key As Keys)
        ' Sends a key down, such as Right, to the control's KeyDown handlers through the same
        ' protected path.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(key)})
    End Sub

    ' Hands the next modal dialog (a MsgBox or the MAC list) to handle, from inside its loop.
    Private Shared Sub OnDialog(handle As Action(Of Form))
        ' The timer must be started before the action that opens the dialog: its Tick runs on the
        ' UI thread from inside the dialog's modal loop, every 50 ms, until the newest open form
        ' is modal.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If f.Modal Then
                                   ' Stopping before handle means only the first modal form is
                                   ' handled.
                                   t.Stop()
                                   handle(f)
                               End If
                           End Sub
        t.Start()
    End Sub

    Private Shared Function OpenAp(dev As String) As frmaccesspoint
        ' The form reads deviceused when it loads, so it is set before construction; blncheckforms
        ' is set so the tests can see which actions clear it.
        deviceused = dev
        blncheckforms = True
        Dim ap As New frmaccesspoint
        ap.Show()
        Return ap
    End Function

    <Fact>
    Public Sub LoadShowsTheSavedDhcpSetupAndWirelessRow()
        ' Only AP1 has these rows, which load must spread over the octet boxes, radios and lists.
        Exec("insert into accpoint_setup_autoconfdhcp(localip_add,local_subnetmask,dhcp_startadd,max_dhcpusers,client_leasetime,staticdns1,staticdns2,hostname,interfacetype,dhcpmacadd,router_macadd,router_name,host_name,domain_name) values ('192.168.1.1','255.255.255.0','192.168.1.100',50,0,'UA','UA','AP1','FastEthernet0','UA','UA','Linksys','UA','UA')")
        Exec("insert into accpoint_wireless(wireless_conf,wireless_netmode,wireless_netname,wireless_channel,wireless_broadcast,wireless_secmode,wireless_macfilter,hostname,wireless_secpass) values ('Manual','G-Only','Office','11- 2.462GHz','Enable','WEP','Enable','AP1','secret')")
        Dim ap = OpenAp("AP1")
        Assert.Equal("192.168.1.1", ap.txtlocalip1.Text & "." & ap.txtlocalip2.Text & "." & ap.txtlocalip3.Text & "." & ap.txtlocalip4.Text)
        Assert.Equal("255.255.255.0", ap.cmblocalsubmask.Text)
        Assert.True(ap.rdodhcpenable.Checked)
        ' The start box shows only the last octet, 100, of the saved start address.
        Assert.Equal("100", ap.DhcpStartIp1TextBox.Text)
        Assert.Equal("Linksys", ap.txtroutername.Text)
        Assert.Equal("Office", ap.txtssidname.Text)
        Assert.Equal("11- 2.462GHz", ap.cmbwirelesschannel.Text)
        Assert.Equal("WEP", ap.cmbsecmode.Text)
        Assert.Equal("secret", ap.txtweppassword.Text)
        Assert.True(ap.rdossidenable.Checked And ap.rdowiremacenable.Checked)
        ' The basic setup page is the one shown after load.
        Assert.True(ap.basicsetuptablepanellayout.Visible And Not ap.wirelesstablepanellayout.Visible)
        ap.Close()
    End Sub

    <Fact>
    Public Sub WirelessAndSetupButtonsSwitchThePages()
        ' AP2 has no saved rows, so this checks the page switching alone.
        Dim ap = OpenAp("AP2")
        ap.butwireless.PerformClick()
        Assert.True(ap.wirelesstablepanellayout.Visible And Not ap.basicsetuptablepanellayout.Visible)
        Assert.Equal("Wireless", ap.lbltext.Text)
        ' Switching pages also makes row 3 of the outer layout size by percent.
        Assert.Equal(SizeType.Percent, ap.TableLayoutPanel1.RowStyles(3).SizeType)
        Assert.Equal(Color.CornflowerBlue, ap.butwireless.BackColor)
        ' The settings sit in the wide middle column, the security mode in front of the basic settings.
        Assert.Equal(1, ap.wirelesstablepanellayout.GetColumn(ap.panelwirelesssecurity))
        Assert.True(ap.panelwirelesssecurity.Controls.GetChildIndex(ap.panwiresecmode) < ap.panelwirelesssecurity.Controls.GetChildIndex(ap.panelbasicwireset))
        ap.butsetup.PerformClick()
        Assert.True(ap.basicsetuptablepanellayout.Visible And Not ap.wirelesstablepanellayout.Visible)
        ap.Close()
    End Sub

    <Fact>
    Public Sub ConnectionTypeShowsItsPanelsAndTheListsRefuseTyping()
        Exec("insert into accpoint_setup_staticip(localip_add,local_subnetmask,def_gateway,dhcp_startadd,max_dhcpusers,client_leasetime,staticdns1,staticdns2,hostname,interfacetype,dhcpmacadd,router_macadd,router_name,host_name,domain_name) values ('10.0.0.2','255.0.0.0','10.0.0.1','UA',0,0,'8.8.8.8','UA','AP3','FastEthernet0','UA','UA','UA','UA','UA')")
        Dim ap = OpenAp("AP3")
        ' Even with only a static row for AP3, the DHCP panel is what load shows first.
        Assert.True(ap.panelautodhcpip.Visible And Not ap.panelstaticip.Visible)
        ap.cmbbasicsetup.SelectedIndex = 1
        Assert.True(ap.panelstaticip.Visible And Not ap.panelautodhcpip.Visible)
        ' Selecting static fills its boxes from the static row, one octet per box: 10 first,
        ' gateway last octet 1, DNS last octet 8.
        Assert.Equal("10", ap.txtsetuplocalip1.Text)
        Assert.Equal("1", ap.txtsetupgateway4.Text)
        Assert.Equal("8", ap.txtsetupstatic4dns1.Text)
        ap.cmbbasicsetup.SelectedIndex = 0
        Assert.True(ap.panelautodhcpip.Visible And Not ap.panelstaticip.Visible)
        ' Both lists mark typed characters handled, so their text can only come from the list.
        Assert.True(Press(ap.cmbbasicsetup, "S"c))
        Assert.True(Press(ap.cmbsecmode, "x"c))
        ap.Close()
    End Sub

    <Fact>
    Public Sub OctetBoxesTakeDigitsMoveOnAndRefuseAbove255AndUsersAbove254()
        Dim ap = OpenAp("AP4")
        ap.cmbbasicsetup.SelectedIndex = 1
        ' A letter is refused while digits and the dot pass.
        Assert.True(Press(ap.txtsetuplocalip1, "a"c))
        Assert.False(Press(ap.txtsetupsubmask1, "5"c))
        Assert.False(Press(ap.txtsetupstatic1dns1, "."c))
        ap.txtsetuplocalip1.Focus()
        ' A third digit moves focus to the next octet box, and Right does the same from that box.
        ap.txtsetuplocalip1.Text = "192"
        Assert.Same(ap.txtsetuplocalip2, ap.ActiveControl)
        KeyDown(ap.txtsetuplocalip2, Keys.Right)
        Assert.Same(ap.txtsetuplocalip3, ap.ActiveControl)
        ' The last submask box moves on to the first gateway box, crossing into the next group;
        ' 000 also counts as three characters.
        ap.txtsetupsubmask4.Text = "255"
        Assert.Same(ap.txtsetupgateway1, ap.ActiveControl)
        ap.txtsetupgateway4.Text = "000"
        Assert.Same(ap.txtsetupstatic1dns1, ap.ActiveControl)
        Dim shown As Boolean
        ' Armed before 300 is typed, since the over-255 warning opens modally within the text
        ' change; the box is cleared after it.
        OnDialog(Sub(box)
                     shown = True
                     box.Close()
                 End Sub)
        ap.txtsetupgateway2.Text = "300"
        Assert.True(shown)
        Assert.Equal("", ap.txtsetupgateway2.Text)
        ' The number of DHCP users is checked on leaving its box.
        shown = False
        OnDialog(Sub(box)
                     shown = True
                     box.Close()
                 End Sub)
        ' 300 is above the 254 users allowed; focus must enter and leave the box for the check to
        ' run.
        ap.MaxDhcpUsersTextBox.Focus()
        ap.MaxDhcpUsersTextBox.Text = "300"
        ap.txtclientlease.Focus()
        Assert.True(shown)
        Assert.Equal("", ap.MaxDhcpUsersTextBox.Text)
        ap.Close()
    End Sub

    ''' <summary>
    ''' The MAC list opens modally from buteditmacfilter, so the handler is armed first; it fills
    ''' txtmac1 onward in order and saves.
    ''' </summary>
    Private Shared Sub SaveMacList(ap As frmaccesspoint, macs() As String)
        OnDialog(Sub(list)
                     For i = 0 To macs.Length - 1
                         list.Controls.Find("txtmac" & i + 1, True)(0).Text = macs(i)
                     Next
                     CType(list, frmmacaddfilterlist).butsave.PerformClick()
                 End Sub)
        ap.buteditmacfilter.PerformClick()
    End Sub

    <Fact>
    Public Sub MacFilterEnablesItsControlsAndSavesPermitOrPrevent()
        Dim ap = OpenAp("AP5")
        ap.butwireless.PerformClick()
        ap.rdowiremacdisable.Checked = True
        ' Disabling the filter disables its edit button and both permit and prevent radios;
        ' enabling restores all three.
        Assert.False(ap.buteditmacfilter.Enabled Or ap.rdomacpermit.Enabled Or ap.rdomacprevent.Enabled)
        ap.rdowiremacenable.Checked = True
        Assert.True(ap.buteditmacfilter.Enabled And ap.rdomacpermit.Enabled And ap.rdomacprevent.Enabled)
        ap.rdomacpermit.Checked = True
        SaveMacList(ap, {"00a0.c914.0001", "00a0.c914.0002"})
        ' wmacpdeny holds p after a permit save and d after a prevent save, and the save leaves
        ' blncheckforms set.
        Assert.Equal("p", wmacpdeny)
        Assert.True(blncheckforms)
        Dim rows = Row("select clientmacaddr,permit,deny from accpoint_macfilter where devname=?", "AP5")
        ' The first nine values are three rows: the two addresses and an NA row for an empty box,
        ' each with permit True and deny False.
        Assert.Equal(New Object() {"00a0.c914.0001", True, False, "00a0.c914.0002", True, False, "NA", True, False}, rows.Take(9))
        ap.rdomacprevent.Checked = True
        SaveMacList(ap, {"00a0.c914.0003"})
        Assert.Equal("d", wmacpdeny)
        ' The reopened list shows the saved addresses, so the second one is saved again.
        rows = Row("select clientmacaddr,permit,deny from accpoint_macfilter where devname=?", "AP5")
        ' Thirty values are ten rows of three columns, the first two from the second save with
        ' deny True.
        Assert.Equal(30, rows.Length)
        Assert.Equal(New Object() {"00a0.c914.0003", False, True, "00a0.c914.0002", False, True}, rows.Take(6))
        ap.Close()
    End Sub

    <Fact>
    Public Sub SaveAndExitWritesStaticAndWirelessRowsAndEveryCloseClearsTheFlag()
        Dim ap = OpenAp("AP6")
        ap.cmbbasicsetup.SelectedIndex = 1
        ' The sixteen static boxes in the order the four addresses are read: local IP, submask,
        ' gateway, first DNS.
        Dim boxes() As TextBox = {ap.txtsetuplocalip1, ap.txtsetuplocalip2, ap.txtsetuplocalip3, ap.txtsetuplocalip4, ap.txtsetupsubmask1, ap.txtsetupsubmask2, ap.txtsetupsubmask3, ap.txtsetupsubmask4,
            ap.txtsetupgateway1, ap.txtsetupgateway2, ap.txtsetupgateway3, ap.txtsetupgateway4, ap.txtsetupstatic1dns1, ap.txtsetupstatic2dns1, ap.txtsetupstatic3dns1, ap.txtsetupstatic4dns1}
        ' Splitting on '.' gives the 16 octets for those boxes, four per address.
        Dim octets() As String = Split("10.0.0.2.255.0.0.0.10.0.0.1.8.8.4.4", ".")
        For i = 0 To 15
            boxes(i).Text = octets(i)
        Next
        ap.butwireless.PerformClick()
        ap.txtssidname.Text = "Lab"
        ap.cmbwirelesschannel.Text = "6- 2.437GHz"
        ap.rdowiremacenable.Checked = True
        ' Static stays selected in cmbbasicsetup, so the DHCP radio and the empty lease do not
        ' bring an autoconfdhcp row.
        ap.rdodhcpenable.Checked = True
        ap.txtclientlease.Text = ""
        ' Saving writes the rows, closes the form and clears blncheckforms.
        ap.butwirelesssave.PerformClick()
        Assert.False(blncheckforms)
        Assert.True(ap.IsDisposed)
        Dim st = Row("select localip_add,local_subnetmask,def_gateway,staticdns1 from accpoint_setup_staticip where hostname=?", "AP6")
        Assert.Equal(New Object() {"10.0.0.2", "255.0.0.0", "10.0.0.1", "8.8.4.4"}, st)
        Assert.Empty(Row("select * from accpoint_setup_autoconfdhcp where hostname=?", "AP6"))
        Dim w = Row("select wireless_netname,wireless_channel,wireless_macfilter from accpoint_wireless where hostname=?", "AP6")
        Assert.Equal(New Object() {"Lab", "6- 2.437GHz", "Enable"}, w)

        ' Reopened, the form shows the DHCP panel again, so this save adds exactly one
        ' autoconfdhcp row for AP6.
        ap = OpenAp("AP6")
        ap.txtlocalip1.Text = "172"
        ap.butwirelesssave.PerformClick()
        Assert.Equal(1, Row("select hostname from accpoint_setup_autoconfdhcp where hostname=?", "AP6").Length)
        ap = OpenAp("AP6")
        ' Cancel and the plain Close each clear blncheckforms as well.
        ap.butwirelesscancel.PerformClick()
        Assert.False(blncheckforms)
        ap = OpenAp("AP6")
        ap.Close()
        Assert.False(blncheckforms)
    End Sub

    Private Shared Function OpenServer() As DhcpServerForm
        ' Same setup as OpenAp, for the DHCP server form of Server1.
        deviceused = "Server1"
        blncheckforms = True
        Dim frmdhcpserver As New DhcpServerForm
        frmdhcpserver.Show()
        Return frmdhcpserver
    End Function

    <Fact>
    Public Sub DhcpServerOkSavesTheAddressesThatLoadShowsAgain()
        Dim server = OpenServer()
        ' Seven groups of four octet boxes, in the order the addresses below are listed and saved.
        Dim groups(,) As TextBox = {
            {server.txtservipadd1, server.txtservipadd2, server.txtservipadd3, server.txtservipadd4},
            {server.txtservsubmask1, server.txtservsubmask2, server.txtservsubmask3, server.txtservsubmask4},
            {server.txtserdefgate1, server.txtserdefgate2, server.txtserdefgate3, server.txtserdefgate4},
            {server.txtstartipadd1, server.txtstartipadd2, server.txtstartipadd3, server.txtstartipadd4},
            {server.txtendipadd1, server.txtendipadd2, server.txtendipadd3, server.txtendipadd4},
            {server.txtsubmask1, server.txtsubmask2, server.txtsubmask3, server.txtsubmask4},
            {server.txtdefgate1, server.txtdefgate2, server.txtdefgate3, server.txtdefgate4}}
        Dim addresses() As String = {"192.168.0.10", "255.255.255.0", "192.168.0.1", "192.168.0.100", "192.168.0.150", "255.255.255.0", "192.168.0.1"}
        For g = 0 To 6
            Dim parts = Split(addresses(g), ".")
            For i = 0 To 3
                groups(g, i).Text = parts(i)
            Next
        Next
        server.butok.PerformClick()
        Assert.False(blncheckforms)
        ' The router simulator's answer check joins columns 0 to 6 with "#".
        Dim saved = Row("select * from dhcpserver_tbl where hostname=?", "Server1")
        Assert.Equal(String.Join("#", addresses), String.Join("#", saved.Take(7)))
        ' After the seven addresses come two UA columns and the host name, ten columns in all.
        Assert.Equal(New Object() {"UA", "UA", "Server1"}, saved.Skip(7))

        server = OpenServer()
        ' Reopening shows the saved end address, and a second OK updates the same row with the DNS
        ' address, as the single value read back shows.
        Assert.Equal("150", server.txtendipadd4.Text)
        server.txtdns1add1.Text = "8" : server.txtdns1add2.Text = "8" : server.txtdns1add3.Text = "8" : server.txtdns1add4.Text = "8"
        server.butok.PerformClick()
        Assert.Equal(New Object() {"8.8.8.8"}, Row("select dns1add from dhcpserver_tbl where hostname=?", "Server1"))
        server = OpenServer()
        ' Cancel clears blncheckforms too.
        server.butcancel.PerformClick()
        Assert.False(blncheckforms)
    End Sub

    <Fact>
    Public Sub ClientTableShowsTheServerAddressAndTheAutomaticClients()
        Exec("insert into accpoint_setup_autoconfdhcp(localip_add,local_subnetmask,dhcp_startadd,max_dhcpusers,client_leasetime,staticdns1,staticdns2,hostname,interfacetype,dhcpmacadd,router_macadd,router_name,host_name,domain_name) values ('192.168.5.1','255.255.255.0','UA',0,0,'UA','UA','AP8','FastEthernet0','UA','UA','UA','UA','UA')")
        ' PC1 is automatic with an address, PC2 automatic but UA, PC3 set by hand.
        Exec("insert into pcipv4prop(hostname,ipadd,macaddr,ipautomatic) values ('PC1','192.168.5.100','0001.0001.0001',yes), ('PC2','UA','0001.0001.0002',yes), ('PC3','192.168.5.9','0001.0001.0003',no)")
        deviceused = "AP8"
        blncheckisformopen = True
        Dim table As New DhcpClientTableForm
        table.Show()
        Assert.Equal("192.168.5.1", table.DhcpServerAddressLabel.Text)
        ' Only PC1 is listed; the new-row placeholder is subtracted when the grid allows adding
        ' rows.
        Assert.Equal(1, table.ClientTableGrid.Rows.Count - If(table.ClientTableGrid.AllowUserToAddRows, 1, 0))
        Assert.Equal("192.168.5.100", table.ClientTableGrid.Rows(0).Cells(1).Value)
        ' Button1 clears blncheckisformopen.
        table.Button1.PerformClick()
        Assert.False(blncheckisformopen)
    End Sub
End Class
