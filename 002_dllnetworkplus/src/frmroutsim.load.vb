''' <summary>
''' Loading a lab file (.exp) or a saved configuration (.con) into the lab's tables. Each loader
''' opens the file again and looks for its own section header, so sections may come in any order.
''' A record section holds one line per table column, in the table's column order, and a line
''' "EOR" after each record (the layout of the save_* writers). A section ends at the next header.
''' </summary>
Partial Public Class frmroutsim
    ''' <summary>
    ''' The section headers of a saved configuration that carry no angle brackets.
    ''' </summary>
    Private Shared ReadOnly conmarkers() As String = {"framemap", "intdevice", "intdet", "virtual link", "nat device", _
        "nat mapping", "Access list", "Extended Access list", "MAC-Address Information", "IPV6-Information", _
        "DHCP-Information", "BGPneg-Information", "image_coordinates", "nat pool", "pcipv4prop", "pcipv4wirelessprop", _
        "accpointautoconfdhcp", "accpointstaticip", "accpointwireless", "dhcpserverparameters", "dhcpuserlogin", _
        "accpointmacfilter", "device coordinates", "connection type", "eigrp as number", "redistribution"}

    ''' <summary>
    ''' One line of a lab file as the SQL literal of a column whose type is fieldType
    ''' ("System.String", "System.Boolean", or a number type; an empty number is Null).
    ''' </summary>
    Private Function configstr(ByVal value As String, ByVal fieldType As String) As String
        Select Case fieldType
            Case "System.String"
                Return "'" & Replace(value, "'", "''") & "'"
            Case "System.Boolean"
                Return IIf(configval(value, fieldType), "True", "False")
            Case Else
                If value = "" Then Return "Null"
                Return Trim(Str(Val(value)))
        End Select
    End Function

    ''' <summary>
    ''' The same value as a parameter: True, Yes, -1 and 1 are a true Boolean.
    ''' </summary>
    Private Function configval(ByVal value As String, ByVal fieldType As String) As Object
        Select Case fieldType
            Case "System.String"
                Return value
            Case "System.Boolean"
                Return InStr(",true,yes,-1,1,", "," & LCase(value) & ",") > 0
            Case Else
                If value = "" Then Return DBNull.Value
                Return Val(value)
        End Select
    End Function

    ''' <summary>
    ''' A section header: a bracketed line, a header of conmarkers, or the saved "netpath:" line.
    ''' </summary>
    Private Function ismarker(ByVal line As String) As Boolean
        Return line Like "<*>" Or Array.IndexOf(conmarkers, line) >= 0 Or line Like "netpath:*"
    End Function

    ''' <summary>
    ''' The file opened just after its line "marker", or Nothing when the file or the line is
    ''' missing.
    ''' </summary>
    Private Function opensection(ByVal fname As String, ByVal marker As String) As StreamReader
        If File.Exists(fname) = False Then Return Nothing
        Dim sr As New StreamReader(fname)
        Do While sr.Peek <> -1
            If Trim(sr.ReadLine) = marker Then Return sr
        Loop
        sr.Close()
        Return Nothing
    End Function

    Private Sub tablefields(ByVal table As String, ByRef names() As String, ByRef types() As String)
        Dim cmd As New OleDbCommand("select * from " & table, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        ReDim names(dr.FieldCount - 1)
        ReDim types(dr.FieldCount - 1)
        For i As Integer = 0 To dr.FieldCount - 1
            names(i) = dr.GetName(i)
            types(i) = dr.GetFieldType(i).ToString
        Next
        dr.Close()
    End Sub

    ''' <summary>
    ''' Inserts one record: the values fill the table's columns from the first on.
    ''' </summary>
    Private Sub insertrecord(ByVal table As String, ByVal names() As String, ByVal types() As String, ByVal vals As List(Of String))
        Dim cols As String = "", marks As String = ""
        Dim n As Integer = Math.Min(vals.Count, names.Length) - 1
        For i As Integer = 0 To n
            cols = cols & ",[" & names(i) & "]"
            marks = marks & ",?"
        Next
        Dim cmd As New OleDbCommand("insert into " & table & " (" & Mid(cols, 2) & ") values (" & Mid(marks, 2) & ")", con)
        For i As Integer = 0 To n
            cmd.Parameters.AddWithValue("?", configval(vals(i), types(i)))
        Next
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Empties the table, then fills it with the records of the section "marker".
    ''' </summary>
    Private Sub tablesection_fromfile(ByVal fname As String, ByVal marker As String, ByVal table As String)
        Dim names(), types() As String
        Dim vals As New List(Of String)
        Dim line As String
        Dim cmd As New OleDbCommand("DELETE * from " & table, con)
        cmd.ExecuteNonQuery()
        Dim sr As StreamReader = opensection(fname, marker)
        If sr Is Nothing Then Exit Sub
        tablefields(table, names, types)
        Do While sr.Peek <> -1
            line = Trim(sr.ReadLine)
            If ismarker(line) Then Exit Do
            If line = "EOR" Then
                insertrecord(table, names, types, vals)
                vals.Clear()
            Else
                vals.Add(line)
            End If
        Loop
        sr.Close()
    End Sub

    ''' <summary>
    ''' A routing section (the layout of Saveriprouting_tblinfo): per interface a line "&lt;dev_no&gt;",
    ''' a line "&lt;dev_name&gt;", then one line per column of the interface table. Both tables are
    ''' emptied first.
    ''' </summary>
    Private Sub devipsection_fromfile(ByVal fname As String, ByVal marker As String, ByVal devtbl As String, ByVal iptbl As String)
        Dim names(), types() As String
        Dim vals As New List(Of String)
        Dim line, devno, devname As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("DELETE * from " & devtbl, con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from " & iptbl, con)
        cmd.ExecuteNonQuery()
        Dim sr As StreamReader = opensection(fname, marker)
        If sr Is Nothing Then Exit Sub
        tablefields(iptbl, names, types)
        Do While sr.Peek <> -1
            line = Trim(sr.ReadLine)
            If Not line Like "<#*>" Then Exit Do
            devno = Mid(line, 2, Len(line) - 2)
            line = Trim(sr.ReadLine)
            devname = Mid(line, 2, Len(line) - 2)
            cmd = New OleDbCommand("select * from " & devtbl & " where dev_no = ?", con)
            cmd.Parameters.AddWithValue("?", Val(devno))
            dr = cmd.ExecuteReader()
            If dr.HasRows = False Then
                cmd = New OleDbCommand("INSERT INTO " & devtbl & " (dev_no,dev_name) VALUES (?, ?)", con)
                cmd.Parameters.AddWithValue("?", Val(devno))
                cmd.Parameters.AddWithValue("?", devname)
                cmd.ExecuteNonQuery()
            End If
            dr.Close()
            vals.Clear()
            For i As Integer = 0 To names.Length - 1
                vals.Add(Trim(sr.ReadLine))
            Next
            insertrecord(iptbl, names, types, vals)
        Loop
        sr.Close()
    End Sub

    Private Sub DHCPinfo_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "DHCP-Information", "dhcp_info_tbl")
    End Sub
    Private Sub ExtAclistfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "Extended Access list", "Ext_Aclist")
    End Sub
    Private Sub IPv6info_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "IPV6-Information", "IPV_Info")
    End Sub
    Private Sub acclist_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "Access list", "access_list")
    End Sub
    Private Sub accpointautoconfdhcp_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<accpointautoconfdhcp>", "accpoint_setup_autoconfdhcp")
    End Sub
    Private Sub accpointautoconfdhcpfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "accpointautoconfdhcp", "accpoint_setup_autoconfdhcp")
    End Sub
    Private Sub accpointmacfilter_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<accpointmacfilter>", "accpoint_macfilter")
    End Sub
    Private Sub accpointmacfilterfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "accpointmacfilter", "accpoint_macfilter")
    End Sub
    Private Sub accpointstaticip_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<accpointstaticip>", "accpoint_setup_staticip")
    End Sub
    Private Sub accpointstaticipfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "accpointstaticip", "accpoint_setup_staticip")
    End Sub
    Private Sub accpointwirelessconf_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<accpointwireless>", "accpoint_wireless")
    End Sub
    Private Sub accpointwirelessfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "accpointwireless", "accpoint_wireless")
    End Sub
    ''' <summary>
    ''' The cables: per connection the device, its interface, the device and interface at the
    ''' other end, and the connection type.
    ''' </summary>
    Private Sub devconntype_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<connection type>", "dev_conntype")
    End Sub
    Private Sub deviceconntype_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "connection type", "dev_conntype")
    End Sub
    ''' <summary>
    ''' The device positions that the diagram's select mode (gblnopenexp) hit-tests.
    ''' </summary>
    Private Sub devcoordinates_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<device coordinates>", "devicenames")
    End Sub
    Private Sub devcoordinates_fromconfigfile(ByVal fname As String)
        tablesection_fromfile(fname, "device coordinates", "devicenames")
    End Sub
    Private Sub dhcpserverparameters_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<dhcpserverparameters>", "dhcpserver_tbl")
    End Sub
    Private Sub dhcpserverparametersfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "dhcpserverparameters", "dhcpserver_tbl")
    End Sub
    Private Sub dhcpserveruserloginfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "dhcpuserlogin", "dhcp_userlogin")
    End Sub
    Private Sub dhcpuserlogin_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<dhcpuserlogin>", "dhcp_userlogin")
    End Sub
    Private Sub eigrpasnum_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "eigrp as number", "eigrp_asnum")
    End Sub
    Private Sub fetch_netdesfromfile(ByVal fname As String)
        net_des_fromfile(fname)
    End Sub
    Private Sub framemap_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "framemap", frmaptble)
    End Sub
    Private Sub intdet_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "intdet", "int_det")
    End Sub
    Private Sub intdev_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "intdevice", "int_device")
    End Sub
    Private Sub mac_add_from_fileforrouter(ByVal fname As String)
        tablesection_fromfile(fname, "MAC-Address Information", "ARP")
    End Sub
    Private Sub macadd_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<mac information>", "mac_addr")
    End Sub
    Private Sub nat_device_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "nat device", tbl_nat_dev)
    End Sub
    Private Sub natmap_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "nat mapping", tbl_nat_inout)
    End Sub
    Private Sub natpool_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "nat pool", "nat_pool")
    End Sub
    ''' <summary>
    ''' net_des: the lines after "&lt;description&gt;" up to the next header ("text#label").
    ''' </summary>
    Private Sub net_des_fromfile(ByVal fname As String)
        Dim line As String
        net_des = ""
        Dim sr As StreamReader = opensection(fname, "<description>")
        If sr Is Nothing Then Exit Sub
        Do While sr.Peek <> -1
            line = sr.ReadLine
            If ismarker(Trim(line)) Then Exit Do
            net_des = net_des & IIf(net_des = "", "", vbCrLf) & line
        Loop
        sr.Close()
    End Sub

    ''' <summary>
    ''' The device blocks (the layout of save_deviceinfotofile): a line "&lt;Dev_cat&gt;", a line
    ''' "[Device_Name]", then "Config_Variable:value" lines. Each device becomes a column of
    ''' rvblestble and a row of device (dev_index 1 for a Router, 2 for a Switch, 3 for a host);
    ''' then the routing, OSPF and EIGRP sections are read.
    ''' </summary>
    Private Sub openfile(ByVal fname As String)
        Dim cmd As OleDbCommand
        Dim line As String, devcat As String = "", devname As String = ""
        Dim pos As Integer
        Dim sr As New StreamReader(fname)
        Do While sr.Peek <> -1
            line = Trim(sr.ReadLine)
            If ismarker(line) Then
                devname = ""
                devcat = Mid(line, 2, Len(line) - 2)
            Else
                If devcat <> "" And line Like "[[]*]" Then
                    devname = Mid(line, 2, Len(line) - 2)
                    cmd = New OleDbCommand("ALTER TABLE " & rvblestble & " ADD COLUMN [" & devname & "] MEMO", con)
                    cmd.ExecuteNonQuery()
                    cmd = New OleDbCommand("INSERT INTO device (dev_index,Dev_cat,Device_Name) VALUES (?, ?, ?)", con)
                    cmd.Parameters.AddWithValue("?", IIf(devcat = "Router", 1, IIf(devcat = "Switch", 2, 3)))
                    cmd.Parameters.AddWithValue("?", devcat)
                    cmd.Parameters.AddWithValue("?", devname)
                    cmd.ExecuteNonQuery()
                ElseIf devname <> "" And InStr(line, ":") > 0 Then
                    pos = InStr(line, ":")
                    cmd = New OleDbCommand("UPDATE " & rvblestble & " SET [" & devname & "] = ? WHERE Config_Variable = ?", con)
                    cmd.Parameters.AddWithValue("?", Mid(line, pos + 1))
                    cmd.Parameters.AddWithValue("?", Strings.Left(line, pos - 1))
                    cmd.ExecuteNonQuery()
                End If
                devcat = ""
            End If
        Loop
        sr.Close()
        devipsection_fromfile(fname, "<routing information>", rdevtble, riptbl)
        devipsection_fromfile(fname, "<ospf information>", osdevtble, osiptbl)
        devipsection_fromfile(fname, "<eigrp information>", eidevtble, eiiptbl)
    End Sub
    Private Sub pcipv4prop_fomfile(ByVal fname As String)
        tablesection_fromfile(fname, "<pcipv4prop>", "pcipv4prop")
    End Sub
    Private Sub pcipv4propfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "pcipv4prop", "pcipv4prop")
    End Sub
    Private Sub pcipv4wirelessprop_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<pcipv4wirelessprop>", "pcwirelessconf")
    End Sub
    Private Sub pcipv4wirelesspropfromfile(ByVal fname As String)
        tablesection_fromfile(fname, "pcipv4wirelessprop", "pcwirelessconf")
    End Sub
    Private Sub port_security_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<port security>", "port_security")
    End Sub
    Private Sub routeredistinfo_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "redistribution", "redist_tbl")
    End Sub
    ''' <summary>
    ''' The subinterfaces (serialX/Y.Z) with their address and DLCI.
    ''' </summary>
    Private Sub subint_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<subinterface>", friptble)
    End Sub
    Private Sub switchmacaddr_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<switchmacaddress>", "mac_addr")
    End Sub
    Private Sub vlanadd_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "<vlan information>", "vlan_info")
    End Sub
    ''' <summary>
    ''' The saved OSPF device rows, with their router ids, replace those of the OSPF section.
    ''' </summary>
    Private Sub vlink_fromfile(ByVal fname As String)
        tablesection_fromfile(fname, "virtual link", osdevtble)
    End Sub

    ''' <summary>
    ''' Drops every device column of rvblestble and the device rows, before openfile adds them
    ''' again.
    ''' </summary>
    Private Sub delcolumn()
        Dim names(), types() As String
        Dim cmd As OleDbCommand
        tablefields(rvblestble, names, types)
        For i As Integer = 1 To names.Length - 1
            cmd = New OleDbCommand("ALTER TABLE " & rvblestble & " DROP COLUMN [" & names(i) & "]", con)
            cmd.ExecuteNonQuery()
        Next
        cmd = New OleDbCommand("DELETE * from device", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The first device of the lab becomes the current one, with its prompt.
    ''' </summary>
    Private Sub fetchthedevusedandind()
        Dim cmd As New OleDbCommand("select * from " & rvblestble & " where Config_Variable = 'HostName'", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        device = dr(1)
        deviceused = dr.GetName(1)
        prevdev = device
        prevdevused = deviceused
        dr.Close()
        fetchdeviceindexfromtable()
    End Sub

    ''' <summary>
    ''' A host's interfaces (dev_index 3) are always up.
    ''' </summary>
    Private Sub updateintstatefor_pc()
        Dim devtbls() As String = {rdevtble, osdevtble, eidevtble, bgpdevtbl}
        Dim iptbls() As String = {riptbl, osiptbl, eiiptbl, bgpiptbl}
        Dim cmd As OleDbCommand
        For i As Integer = 0 To 3
            cmd = New OleDbCommand("UPDATE " & iptbls(i) & " SET int_status = true where ref in (select dev_no from " & devtbls(i) & _
                                   " where dev_name in (select Device_Name from device where dev_index = 3))", con)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' ARP holds every interface that has an address and a MAC address.
    ''' </summary>
    Private Sub populate_arptable()
        Dim cmd As New OleDbCommand("DELETE * from ARP", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("INSERT INTO ARP (dev_name,int_name,ip,mac_addr) SELECT [" & rdevtble & "].[dev_name],[" & riptbl & "].[int_name],[" & riptbl & "].[ip],[" & riptbl & "].[mac_addr] FROM " & rdevtble & _
                               " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] where [" & riptbl & "].[ip] <> 'UA' and [" & riptbl & "].[ip] <> 'NA' and [" & riptbl & "].[mac_addr] <> 'UA'", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' PCs and switches keep no rows in the interface tables.
    ''' </summary>
    Private Sub rempcswitchfrom_inttbl()
        Dim pcsw As String = "(select Device_Name from device where Dev_cat in ('PC','Work Station','Wireless PC','Switch'))"
        Dim cmd As New OleDbCommand("DELETE * from int_det where ref in (select int_index from int_device where dev_name in " & pcsw & ")", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from int_device where dev_name in " & pcsw, con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' eth_iplist and ipaddarr get the addresses of the routers' Ethernet interfaces.
    ''' </summary>
    Private Sub fetchdatafrom_ethiplisttable()
        Dim cmd As New OleDbCommand("SELECT [" & riptbl & "].[ip],[" & riptbl & "].[mask] FROM (" & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref])" & _
                                    " INNER JOIN device ON [device].[Device_Name]=[" & rdevtble & "].[dev_name] where [device].[dev_index] = 1 and [" & riptbl & "].[int_name] like '%ethernet%'" & _
                                    " and [" & riptbl & "].[ip] <> 'UA' and [" & riptbl & "].[ip] <> 'NA'", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        Do While dr.Read
            ip_router_populate_new(dr(0), dr(1))
        Loop
        dr.Close()
    End Sub

    ''' <summary>
    ''' sw_riplist gets the addresses of the switches' interfaces.
    ''' </summary>
    Private Sub add_sw_riplist()
        Dim cmd As New OleDbCommand("DELETE * from sw_riplist", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("INSERT INTO sw_riplist (dev_name,ip,mask) SELECT [" & rdevtble & "].[dev_name],[" & riptbl & "].[ip],[" & riptbl & "].[mask] FROM (" & rdevtble & " INNER JOIN " & riptbl & _
                               " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref]) INNER JOIN device ON [device].[Device_Name]=[" & rdevtble & "].[dev_name]" & _
                               " where [device].[dev_index] = 2 and [" & riptbl & "].[ip] <> 'UA' and [" & riptbl & "].[ip] <> 'NA'", con)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub ip_router_populate_new(ByVal ip As String, ByVal mask As String)
        ReDim Preserve ipaddarr(UBound(ipaddarr) + 1)
        ipaddarr(UBound(ipaddarr)) = ip
        Dim cmd As New OleDbCommand("INSERT INTO eth_iplist (ip,mask) VALUES (?, ?)", con)
        cmd.Parameters.AddWithValue("?", ip)
        cmd.Parameters.AddWithValue("?", mask)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Choosing a host in the list does what a click on it in the diagram does.
    ''' </summary>
    Private Sub cboDevicelist_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDevicelist.SelectionChangeCommitted
        dev_sel = cboDevicelist.Text
        proctoseldevandexit()
        ' The console takes its queued {END} before a dialog has the focus.
        SendKeys.Flush()
        proctoopen_devdialog(deviceused)
    End Sub

    Private Sub cboDevicelist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDevicelist.KeyPress
        e.Handled = True
    End Sub
End Class
