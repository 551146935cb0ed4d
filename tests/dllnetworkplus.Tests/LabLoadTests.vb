''' <summary>
''' Loading a lab (.exp) or a saved configuration (.con), the device list, the diagram and the
''' PC's IPv4 dialog.
''' </summary>
<Collection("database")>
Public Class LabLoadTests
    ''' <summary>
    ''' Each test starts on a fresh database with blncheckforms cleared, because ClickOn and the
    ''' IPv4 dialog test both assert on that flag.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
        blncheckforms = False
    End Sub

    ''' <summary>
    ''' The globals are set before the form is created and shown, and the caller closes the form.
    ''' userres is False for the .exp test, whose file is in userconf_files, and True for the .con
    ''' test, whose file is in Simures.
    ''' </summary>
    Private Shared Function ShowLab(file As String, Optional userres As Boolean = False) As frmroutsim
        expfilepath = file
        gblnuserres = userres
        gintfontsize = 10
        networkinst = "Configure the access point."
        networkflashcard = ""
        Dim f As New frmroutsim
        f.Show()
        Return f
    End Function

    Private Shared Function Items(c As ComboBox) As String
        Dim s As String = ""
        For Each i In c.Items
            s = s & " " & i
        Next
        ' Each item is prefixed with a space and Mid drops the first one, so the items come out
        ' space-separated. An empty combo box gives "".
        Return Mid(s, 2)
    End Function

    <Fact>
    Public Sub TheShippedLabShowsItsDiagramQuestionAndDevices()
        Dim f = ShowLab("lab1.exp")
        Assert.Equal("Router1 Switch1 PC1 Laptop1 AccessPoint1 Server1", Items(f.cboDevicelist))
        Assert.Equal(226, f.NetworkDiagramPicture.Image.Width)
        Assert.Equal("Configure the access point.", f.txtinstructions.Text)
        Assert.True(f.txtconsole.Text.Contains("Press ""Enter"" to start"))
        Assert.False(f.txtconsole.ReadOnly)
        ' There are six Panel rows in the diagram coordinates, matching the six devices in the
        ' list.
        Assert.Equal(6, CInt(Sql("select count(*) from netdgm_devcoord where CtlType='Panel'")))
        ' The hosts' interfaces are up, ARP has every address with its MAC, eth_iplist the router's Ethernet addresses.
        Assert.Equal("WS1 PC2 Server1", Sql("select group_concat(dev_name, ' ') from rout_dev inner join route_ip on dev_no = ref where int_status"))
        Assert.Equal("192.168.1.1 192.168.1.10 192.168.1.2", Sql("select group_concat(ip, ' ') from ARP"))
        Assert.Equal("192.168.1.1", Sql("select group_concat(ip, ' ') from eth_iplist"))
        f.Close()
    End Sub

    Private Shared Function Cols(table As String) As Integer
        ' The column count comes from a reader over the whole table on the shared connection con.
        ' The reader is closed before the count is returned.
        Dim dr = New System.Data.OleDb.OleDbCommand("select * from " & table, con).ExecuteReader()
        Cols = dr.FieldCount
        dr.Close()
    End Function

    ' One record of the table: "1" in every column (one line each), then EOR.
    Private Shared Function Record(table As String) As String
        ' Each space of Space(n) becomes one "1" line. For example, a three-column table gives
        ' "1", "1", "1" and then "EOR", each followed by CrLf.
        Return Replace(Space(Cols(table)), " ", "1" & vbCrLf) & "EOR" & vbCrLf
    End Function

    ' One interface of R1 in a routing section: device number, device name, one line per column.
    Private Shared Function DevIp(table As String) As String
        ' Unlike Record, this form has no EOR line. A two-column table gives "<1>", "<R1>", "1",
        ' "1", one per line.
        Return "<1>" & vbCrLf & "<R1>" & vbCrLf & Replace(Space(Cols(table)), " ", "1" & vbCrLf)
    End Function

    Private Shared Function Sections(markers() As String, tables() As String) As String
        ' The fixed head declares router R1 named Gateway and switch SW1 named Access, with "nill"
        ' passwords. It then adds a description and one R1 interface each in the routing, OSPF and
        ' EIGRP sections.
        Sections = "<Router>" & vbCrLf & "[R1]" & vbCrLf & "HostName:Gateway" & vbCrLf & "lineconsole_pass:nill" & vbCrLf & "enable_password:nill" & vbCrLf & _
            "secret_password:nill" & vbCrLf & "startup-config:" & vbCrLf & "<Switch>" & vbCrLf & "[SW1]" & vbCrLf & "HostName:Access" & vbCrLf & _
            "<description>" & vbCrLf & "Two devices#Test lab" & vbCrLf & "<routing information>" & vbCrLf & DevIp("route_ip") & _
            "<ospf information>" & vbCrLf & DevIp("ospf_ip") & "<eigrp information>" & vbCrLf & DevIp("eigrp_ip")
        For i = 0 To markers.Length - 1
            ' Markers and tables are paired by index. "<bgp information>" takes the DevIp layout
            ' and every other marker takes a one-record section.
            Sections = Sections & markers(i) & vbCrLf & If(markers(i) = "<bgp information>", DevIp(tables(i)), Record(tables(i)))
        Next
    End Function

    ' A private field of the form.
    Private Shared Function Field(f As frmroutsim, name As String) As Object
        ' The field is read by reflection as a non-public instance field. A misspelt name gives
        ' Nothing from GetField, and GetValue on that then throws.
        Return GetType(frmroutsim).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub AssertLoaded(f As frmroutsim, tables() As String)
        For Each t In tables
            ' The table name is put on both sides of the comparison, so a failure names the table,
            ' for example "bgp_ip 1" against "bgp_ip 0".
            Assert.Equal(t & " 1", t & " " & Sql("select count(*) from " & t))
        Next
        Assert.Equal("Gateway", Sql("select R1 from routervariables where Config_Variable = 'HostName'"))
        Assert.Equal("Access", Sql("select SW1 from routervariables where Config_Variable = 'HostName'"))
        ' Exactly two device rows have dev_index below 3, one each for R1 and SW1.
        Assert.Equal(2, CInt(Sql("select count(*) from device where dev_index < 3")))
        ' The router's prompt is built from its HostName line, so "HostName:Gateway" gives
        ' "Gateway>".
        Assert.Equal("Gateway>", Field(f, "prompt1"))
        Assert.Equal("Two devices#Test lab", Field(f, "net_des"))
    End Sub

    <Fact>
    Public Sub ALabFileLoadsEachKindOfSection()
        Dim markers() As String = {"<subinterface>", "<device coordinates>", "<connection type>", "<img_coordinates>", "<pcipv4prop>", "<pcipv4wirelessprop>",
            "<accpointautoconfdhcp>", "<accpointstaticip>", "<accpointwireless>", "<dhcpserverparameters>", "<dhcpuserlogin>", "<accpointmacfilter>", "<bgp information>", "<switchmacaddress>"}
        Dim tables() As String = {"frame_ip", "devicenames", "dev_conntype", "netdgm_devcoord", "pcipv4prop", "pcwirelessconf",
            "accpoint_setup_autoconfdhcp", "accpoint_setup_staticip", "accpoint_wireless", "dhcpserver_tbl", "dhcp_userlogin", "accpoint_macfilter", "bgp_ip", "mac_addr"}
        File.WriteAllText(App_path() & "/userconf_files/t6.exp", Sections(markers, tables))
        ' The lab1 diagram picture is copied as t6.jpg, so the t6 lab has a picture under its own
        ' name.
        File.Copy(App_path() & "/userconf_files/lab1.jpg", App_path() & "/userconf_files/t6.jpg", True)
        Dim f = ShowLab("t6.exp")
        ' The routing, OSPF, EIGRP and BGP sections each fill a device table as well as an
        ' interface table. This is why these tables are checked on top of the marker tables.
        AssertLoaded(f, New String() {"rout_dev", "route_ip", "ospf_dev", "ospf_ip", "eigrp_dev", "eigrp_ip", "bgp_dev"})
        AssertLoaded(f, tables)
        f.Close()
    End Sub

    <Fact>
    Public Sub ASavedConfigurationLoadsEachKindOfSection()
        ' These saved-configuration markers mostly have no angle brackets. Here "virtual link" is
        ' the section that fills ospf_dev.
        Dim markers() As String = {"<vlan information>", "<mac information>", "<port security>", "framemap", "intdevice", "intdet", "virtual link", "nat device", "nat mapping",
            "Access list", "Extended Access list", "MAC-Address Information", "IPV6-Information", "DHCP-Information", "redistribution", "device coordinates", "eigrp as number",
            "connection type", "image_coordinates", "nat pool", "pcipv4prop", "pcipv4wirelessprop", "accpointautoconfdhcp", "accpointstaticip", "accpointwireless",
            "dhcpserverparameters", "dhcpuserlogin", "accpointmacfilter"}
        Dim tables() As String = {"vlan_info", "mac_addr", "port_security", "frame_map", "int_device", "int_det", "ospf_dev", "nat_dev", "nat_inout",
            "access_list", "Ext_Aclist", "ARP", "IPV_Info", "dhcp_info_tbl", "redist_tbl", "devicenames", "eigrp_asnum",
            "dev_conntype", "netdgm_devcoord", "nat_pool", "pcipv4prop", "pcwirelessconf", "accpoint_setup_autoconfdhcp", "accpoint_setup_staticip", "accpoint_wireless",
            "dhcpserver_tbl", "dhcp_userlogin", "accpoint_macfilter"}
        ' CreateDirectory does nothing if Simures already exists.
        Directory.CreateDirectory(App_path() & "/Simures")
        File.WriteAllText(App_path() & "/Simures/t6.con", Sections(markers, tables))
        File.Copy(App_path() & "/userconf_files/lab1.jpg", App_path() & "/userconf_files/t6.jpg", True)
        Dim f = ShowLab("t6.con", True)
        AssertLoaded(f, New String() {"rout_dev", "route_ip", "ospf_ip", "eigrp_dev", "eigrp_ip"})
        AssertLoaded(f, tables)
        f.Close()
    End Sub

    Private Shared Sub Raise(c As Control, method As String, e As EventArgs)
        ' This invokes a control's protected On... method by reflection, which raises the event as
        ' real input would, without a pointer or keyboard.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    Private Shared Function Opened(t As Type) As Form
        For Each d As Form In Application.OpenForms
            If d.GetType() Is t Then Return d
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' It clears blncheckforms, sends a left mouse-down at (x, y) on the diagram, and requires the
    ''' click to set the flag. It returns the first open form of type t, or Nothing.
    ''' </summary>
    Private Shared Function ClickOn(f As frmroutsim, x As Integer, y As Integer, t As Type) As Form
        blncheckforms = False
        Raise(f.NetworkDiagramPicture, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Assert.True(blncheckforms)
        Return Opened(t)
    End Function

    <Fact>
    Public Sub ChoosingThePcInTheListOpensItsIpv4DialogWhoseSaveChangesItsRow()
        Dim f = ShowLab("lab1.exp")
        Dim k As New KeyPressEventArgs("x"c)
        ' A key typed into the device list comes back as handled, so typing cannot change the
        ' chosen device.
        Raise(f.cboDevicelist, "OnKeyPress", k)
        Assert.True(k.Handled)
        f.cboDevicelist.SelectedIndex = 2
        Raise(f.cboDevicelist, "OnSelectionChangeCommitted", EventArgs.Empty)
        Assert.True(f.txtconsole.Text.EndsWith(vbNewLine & "PC1:"))
        Dim d As frmipv4properties = Opened(GetType(frmipv4properties))
        ' The lab's PC1 has a fixed address and no wireless settings, so the wireless table is
        ' hidden.
        Assert.True(d.rdofixed.Checked)
        Assert.Equal("192.168.1.10", d.txtipadd.Text)
        Assert.False(d.tblwireless.Visible)
        d.txtipadd.Text = "192.168.1.20"
        ' Saving writes to the pcipv4prop row whose hostname is WS1 and leaves blncheckforms
        ' False.
        d.butsave.PerformClick()
        Assert.False(blncheckforms)
        Assert.Equal("192.168.1.20", Sql("select ipadd from pcipv4prop where hostname = 'WS1'"))
        ' Turned to automatic, the PC has no address until it obtains one.
        Raise(f.cboDevicelist, "OnSelectionChangeCommitted", EventArgs.Empty)
        d = Opened(GetType(frmipv4properties))
        d.rdoauto.Checked = True
        d.butsave.PerformClick()
        ' Once switched to automatic, the row is marked ipautomatic and its address becomes "UA".
        Assert.Equal("UA", Sql("select ipadd from pcipv4prop where hostname = 'WS1' and ipautomatic"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClickingADeviceOnTheDiagramOpensItsDialog()
        Dim f = ShowLab("lab1.exp")
        ' A pointer moving to (100, 10) must change the diagram's cursor away from the default.
        Raise(f.NetworkDiagramPicture, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 100, 10, 0))
        Assert.NotSame(Cursors.Default, f.NetworkDiagramPicture.Cursor)
        ' The device points used are (180, 75) for the access point, (100, 140) for the DHCP
        ' server and (180, 140) for the laptop. The first two dialogs are disposed straight away.
        ClickOn(f, 180, 75, GetType(frmaccesspoint)).Dispose()
        ClickOn(f, 100, 140, GetType(DhcpServerForm)).Dispose()
        Dim d As frmipv4properties = ClickOn(f, 180, 140, GetType(frmipv4properties))
        Assert.True(f.txtconsole.Text.EndsWith(vbNewLine & "Laptop1:"))
        Assert.True(d.tblwireless.Visible)
        Assert.Equal("default", d.txtssid.Text)
        d.txtssid.Text = "office"
        d.cmbsecurity.Text = "WEP"
        d.txtkey.Text = "12345"
        d.butsave.PerformClick()
        ' Laptop1's wireless settings are stored under hostname PC2 in pcwirelessconf.
        Assert.Equal("office WEP 12345", Sql("select ssid || ' ' || security || ' ' || seckey from pcwirelessconf where hostname = 'PC2'"))
        f.Close()
    End Sub
End Class
