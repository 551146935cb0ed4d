' The enable password prompt, reload and the rebuild of the default tables, the device's enable
' and secret passwords, the messages for a refused command, and the command typed on the last line.
Imports System.Data.OleDb

Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the password prompt and arms the password check that follows. After help text, or when
    ''' spacedisp is set, the prompt goes on a fresh line. The flag that caused this is cleared, so
    ''' it affects only this one prompt.
    ''' </summary>
    Private Function setcondforuserpass(ByVal buffer As String) As String
        outputdisp = True
        If _helpDisplayed Then
            _helpDisplayed = False
            buffer = buffer & vbCrLf & "password:"
        ElseIf spacedisp Then
            spacedisp = False
            buffer = buffer & vbCrLf & "password:"
        Else
            buffer = buffer & "password:"
        End If
        ' Sets the password-checking state. passwdlen is taken from passwdlen1, the length stored
        ' by checkfor_enable_password or checkfor_secretpassword. userpass is cleared here; those
        ' lookups set it when they find a stored password.
        userpasscheck = True
        ' VB upper bounds are inclusive, so a 5-character password gives passchr indices 0 to 5.
        ' ReDim without Preserve drops any characters typed earlier.
        ReDim passchr(passwdlen1)
        passwdlen = passwdlen1
        userpass = False
        Return buffer
    End Function

    ''' <summary>
    ''' Asks through a Yes/No/Cancel dialog whether to save, then builds the console text returned
    ''' to the caller. rcommand is cleared first so the reload command does not stay pending.
    ''' </summary>
    Private Function proctocheckfor_reloadcommand(ByVal buffer As String) As String
        rcommand = "" : outputdisp = True
        Dim ans As DialogResult = MessageBox.Show("Do you like to save the changes to the configuration", "reload", MessageBoxButtons.YesNoCancel)
        ' Closing a YesNoCancel box without choosing also returns Cancel.
        If ans = DialogResult.Yes Then  ' yes configuration 
            ' Yes path: the prompt drops back to user level and the bootstrap banner is appended.
            ' The stored passwords are then reloaded for the current device column.
            prompt = ">"
            buffer1 = "Building configuration" & vbCrLf & vbCrLf & vbCrLf & "Simulated Bootstrap, Version 5.0, RELEASE SOF " & vbCrLf
            buffer = buffer & vbCrLf & buffer1
            ' The secret password lookup runs after the enable password lookup, and both write
            ' uerrpassword and passwdlen1. When both rows hold a value other than "nill", the
            ' secret password is the one kept.
            checkfor_enable_password()
            checkfor_secretpassword()
        ElseIf ans = DialogResult.No Then  'no manual 
            ' No path: the device name and column saved by procto_setthestartingprompt are
            ' restored.
            device = prevdev
            deviceused = prevdevused
            buffer = txtconsole.Text
            ' Selecting all the text and replacing SelectedText rewrites the console as the old
            ' text plus the restored device prompt. The buffer that is returned still builds on
            ' the old text without that prompt.
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = buffer & device & prompt
            ' The old prompt, for example "#", has already been written above, so the prompt is
            ' reset to ">" only afterwards.
            prompt = ">"
            buffer1 = vbCrLf & vbCrLf & "Simulated Bootstrap, Version 5.0, RELEASE SOF" & vbCrLf
            buffer = buffer & vbCrLf & buffer1
            ' rvblestble decides how the state is rebuilt. With "routervariables", delcolumn runs
            ' and the saved configuration file is reopened. With "routervariables_def", the
            ' default tables are rebuilt. Any other value reloads nothing.
            If rvblestble = "routervariables" Then
                delcolumn()
                openfile(current_configfile)
            ElseIf rvblestble = "routervariables_def" Then
                set_defaultcondtotable()
            End If
        ElseIf ans = DialogResult.Cancel Then ' cancel
            ' Cancel, which is also returned when the box is closed, only ends the line and leaves
            ' every table untouched.
            buffer = buffer & vbCrLf
        End If
        Return buffer

    End Function

    ''' <summary>
    ''' Empties every working table listed here, plus the one named by frmaptble, then refills them
    ''' from the *_def tables. IPV_Info and dhcp_info_tbl must be emptied here, because
    ''' procto_loadethiplist_table inserts one row per interface into each of them again.
    ''' </summary>
    Private Sub set_defaultcondtotable()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("DELETE * from device", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from vlan_info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from mac_addr", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from port_security", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from " & frmaptble, con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from int_device", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from int_det", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from eth_iplist", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from sw_riplist", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from access_list", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Ext_Aclist", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Namd_Aclist", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Namd_Aclist_Det", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from staticroutedet", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from ARP", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete from IPV_Info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete from dhcp_info_tbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from IPV6_OSPF_Info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from IPV6_rip_info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from IPV6_riprouter_info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from IPV6_eigrp_info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from stp_info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from stp_portinfo", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from nat_pool", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from bgp_negtbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from rout_map_tbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from redist_tbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from pcipv4prop", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from pcwirelessconf", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_setup_autoconfdhcp", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_setup_staticip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_wireless", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from dhcpserver_tbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_macfilter", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from dhcp_userlogin", con)
        cmd.ExecuteNonQuery()
        ' The order matters. The device table and the copied variable columns must exist before
        ' procto_setthestartingprompt looks up the host column. The interface tables must be reset
        ' and refilled before procto_loadethiplist_table reads them.
        fetch_devicedefand_insertdevtable()
        proctoset_tabledatatonull()
        procto_insert_intdetfromdeftable()
        procto_setthestartingprompt()
        procto_loadethiplist_table()
    End Sub
    ''' <summary>
    ''' Reads the HostName row of rvblestble. The cell in column 2 becomes device, and that column's
    ''' header becomes deviceused. Both are also kept as prevdev and prevdevused for the No branch
    ''' of reload. A HostName row must exist, because the result of Read is not checked.
    ''' </summary>
    Private Sub procto_setthestartingprompt()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select * from " & rvblestble & " where Config_Variable = 'HostName' ", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        Dim i As Integer = 2
        device = dr(i)
        deviceused = dr.GetName(i)
        prevdev = device
        prevdevused = deviceused
        dr.Close()
        ' Looks up the device table by the column header, not by the shown name. When no row
        ' matches, dev_used_ind and device_cat keep their earlier values.
        cmd = New OleDbCommand("select * from device where Device_Name = ?", con)
        cmd.Parameters.AddWithValue("@Device_Name", deviceused)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            dev_used_ind = dr(0)
            device_cat = dr(1)
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Joins rdevtble to riptbl on dev_no = ref, giving device name, ip, mask and interface name
    ''' for each interface row.
    ''' </summary>
    Private Sub procto_loadethiplist_table()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("SELECT [" & rdevtble & "].[dev_name], [" & riptbl & "].[ip] ,[" & riptbl & "].[mask],[" & riptbl & "].[int_name]  FROM " & rdevtble _
                              & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref]", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim dr1 As OleDbDataReader
        Dim device, int_name, ip, mask As String
        Dim dev_ind As Integer
        Do While dr.Read
            device = dr(0)
            int_name = dr(3)
            ip = dr(1)
            mask = dr(2)
            ' The first column of the matching device row becomes dev_ind. If no row matches,
            ' dev_ind keeps the previous row's value, or 0 on the first row.
            cmd = New OleDbCommand("select * from device where Device_Name = ?", con)
            cmd.Parameters.AddWithValue("@Device_Name", device)
            dr1 = cmd.ExecuteReader
            dr1.Read()
            If dr1.HasRows Then
                dev_ind = dr1(0)
            End If
            dr1.Close()
            ' InStr with CompareMethod.Text ignores case, so "Ethernet0" and "FastEthernet0/1"
            ' both pass. Only interfaces of devices whose first device column is 1 are routed.
            If dev_ind = 1 And (InStr(1, int_name, "ethernet", CompareMethod.Text) <> 0 Or InStr(1, int_name, "fastethernet", CompareMethod.Text) <> 0) Then
                ' After proctoset_tabledatatonull every address is 'UA', so only addresses set
                ' since then are passed to ip_router_populate_new.
                If ip <> "UA" And ip <> "NA" Then
                    ip_router_populate_new(ip, mask)
                End If
            End If
        Loop
        dr.Close()
        add_sw_riplist()
        proctoadd_interfaceinfo_toipv6andDHCPtable()
    End Sub

    ''' <summary>
    ''' Makes two passes over rdevtble. For each device, every riptbl row with ref equal to the
    ''' device's first column is copied, with its interface and next-hop names, first into IPV_Info
    ''' and then into dhcp_info_tbl. The ref value is the same in both. A device with three
    ''' interfaces adds three rows to each table.
    ''' </summary>
    Private Sub proctoadd_interfaceinfo_toipv6andDHCPtable()
        Dim cmd As OleDb.OleDbCommand
        Dim int_name As String
        Dim next_hopdev_name As String
        Dim next_hopint_name As String
        Dim dr As OleDbDataReader
        cmd = New OleDb.OleDbCommand("SELECT * from " & rdevtble, con)
        dr = cmd.ExecuteReader
        Dim i As Integer
        Dim dr1 As OleDbDataReader
        While dr.Read
            i = dr(0)
            cmd = New OleDb.OleDbCommand("select int_name,next_hop_devname,next_hop_intname from " & riptbl & " where ref=" & i, con)
            dr1 = cmd.ExecuteReader
            While dr1.Read()
                ' These assignments go into String variables, so the three riptbl columns must not
                ' be NULL.
                int_name = dr1(0)
                next_hopdev_name = dr1(1)
                next_hopint_name = dr1(2)

                cmd = New OleDb.OleDbCommand("insert into IPV_Info(int_name,next_hop_dev,next_hop_intname,ref) values(?,?,?," & i & ")", con)
                cmd.Parameters.AddWithValue("@int_name", int_name)
                cmd.Parameters.AddWithValue("@next_hop_dev", next_hopdev_name)
                cmd.Parameters.AddWithValue("@next_hop_intname", next_hopint_name)
                cmd.ExecuteNonQuery()
            End While
            dr1.Close()
        End While
        dr.Close()
        cmd = New OleDb.OleDbCommand("SELECT * from " & rdevtble, con)
        dr = cmd.ExecuteReader
        Dim dr3 As OleDbDataReader
        Dim dev_ind As Integer
        While dr.Read
            dev_ind = dr(0)
            cmd = New OleDb.OleDbCommand("select int_name,next_hop_devname,next_hop_intname from " & riptbl & " where ref=" & dev_ind, con)
            dr3 = cmd.ExecuteReader
            While dr3.Read()
                int_name = dr3(0)
                next_hopdev_name = dr3(1)
                next_hopint_name = dr3(2)
                cmd = New OleDb.OleDbCommand("insert into dhcp_info_tbl(int_name,next_hop_dev,next_hop_intname,ref) values(?,?,?," & dev_ind & ")", con)
                cmd.Parameters.AddWithValue("@int_name", int_name)
                cmd.Parameters.AddWithValue("@next_hop_dev", next_hopdev_name)
                cmd.Parameters.AddWithValue("@next_hop_intname", next_hopint_name)
                cmd.ExecuteNonQuery()
            End While
            dr3.Close()
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' Copies the default interface lists into the emptied working tables. For int_det, ref is
    ''' taken from column 24 of int_det_def, its 25th column, not from column 2.
    ''' </summary>
    Private Sub procto_insert_intdetfromdeftable()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select * from int_device_def", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Do While dr.Read()
            cmd = New OleDbCommand("INSERT into int_device  (int_index,dev_name) values(?, ?)", con)
            cmd.Parameters.AddWithValue("@int_index", dr(0))
            cmd.Parameters.AddWithValue("@dev_name", dr(1))
            cmd.ExecuteNonQuery()
        Loop
        dr.Close()

        cmd = New OleDbCommand("select * from int_det_def", con)
        dr = cmd.ExecuteReader
        Do While dr.Read()
            cmd = New OleDbCommand("INSERT into int_det  (int_index,int_name,ref) values(?, ?, ?)", con)
            cmd.Parameters.AddWithValue("@int_index", dr(0))
            cmd.Parameters.AddWithValue("@int_name", dr(1))
            cmd.Parameters.AddWithValue("@ref", dr(24))
            cmd.ExecuteNonQuery()
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Puts every interface row of the four per-protocol tables back to the unassigned state.
    ''' Addresses become 'UA', the protocol 'd', the metric 0 and the status down. Where the table
    ''' has ACL columns they become -1. Rows built at run time, such as loopbacks and index-0 rows,
    ''' are removed.
    ''' </summary>
    Private Sub proctoset_tabledatatonull()
        Dim cmd As OleDb.OleDbCommand
        Dim loopbacks As String = ""
        cmd = New OleDb.OleDbCommand("UPDATE " & riptbl & " SET nw_protocol = 'd',ip = 'UA',mask = 'UA',next_hopip = 'UA',next_hopmask = 'UA',nwnum = 'UA',metric = 0,int_status = false,in_acl_num = -1,out_acl_num = -1,nat_outside_int= false,mac_addr='UA'", con)
        cmd.ExecuteNonQuery()
        ' This must follow the blanket update, which sets every int_status to false. Rows with ref
        ' = 4 are the only ones left up.
        cmd = New OleDb.OleDbCommand("UPDATE " & riptbl & " SET int_status = true where ref = 4", con)
        cmd.ExecuteNonQuery()
        loopbacks = "loopback%"
        ' In the LIKE pattern, % matches any suffix, so every interface whose name starts with
        ' loopback (loopback0, loopback12 and so on) is deleted.
        cmd = New OleDb.OleDbCommand("DELETE * From " & riptbl & " where int_name like '" & loopbacks & "' ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("DELETE * From " & riptbl & " where rip_index = 0 ", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("UPDATE " & osiptbl & " SET nw_protocol = 'd',ip = 'UA',mask = 'UA',next_hopip = 'UA',next_hopmask = 'UA',nwnum = 'UA',metric = 0,int_status = false,int_area_num = -1,nxt_int_area_num=-1,in_acl_num = -1,out_acl_num = -1,nat_outside_int= false ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("UPDATE " & osiptbl & " SET int_status = true where ref = 4  ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("DELETE * From " & osiptbl & " where int_name like '" & loopbacks & "' ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("UPDATE " & osdevtble & " SET device_id = 'UA' ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("DELETE * From " & osiptbl & " where osip_index = 0 ", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("UPDATE " & eiiptbl & " SET nw_protocol = 'd',ip = 'UA',mask = 'UA',next_hopip = 'UA',next_hopmask = 'UA',nwnum = 'UA',metric = 0,int_status = false,in_acl_num=-1,out_acl_num=-1,nat_outside_int= false ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("UPDATE " & eiiptbl & " SET int_status = true where ref = 4  ", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("DELETE * From " & eiiptbl & " where int_name like '" & loopbacks & "' ", con)
        cmd.ExecuteNonQuery()

        ' BGP rows are reset as well: AS number 0 and local preference 100. Unlike the other
        ' tables, no loopback rows are deleted here.
        cmd = New OleDb.OleDbCommand("update " & bgpiptbl & " set nw_protocol = 'd',ip_add = 'UA',mask_add = 'UA',next_hopip = 'UA',next_hopmask = 'UA',as_number=0,metric=0,int_status =false,local_pref=100", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("UPDATE " & bgpiptbl & " SET int_status = true where ref = 4  ", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("DELETE * From " & tbl_nat_inout, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("DELETE * From " & eiiptbl & " where eiip_index = 0 ", con)
        cmd.ExecuteNonQuery()

        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' First copies device_def into device. Then, in rvblestble, every even-numbered column from 2
    ''' upward is overwritten with the column just before it, for every row.
    ''' </summary>
    Private Sub fetch_devicedefand_insertdevtable()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select * from device_def ", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim j, dev_index As Integer
        j = 0
        Dim dev_cat, dev_name As String
        Do While dr.Read()
            dev_index = dr(0)
            dev_cat = dr(1)
            dev_name = dr(2)
            cmd = New OleDbCommand("INSERT INTO device (dev_index,Dev_cat,Device_Name) VALUES (?, ?, ?)", con)
            cmd.Parameters.AddWithValue("@dev_index", dev_index)
            cmd.Parameters.AddWithValue("@Dev_cat", dev_cat)
            cmd.Parameters.AddWithValue("@Device_Name", dev_name)
            cmd.ExecuteNonQuery()
        Loop
        dr.Close()

        Dim da As OleDbDataAdapter
        Dim dt As New DataTable
        Dim col1 As String = ""
        Dim col2 As String = ""
        da = New OleDbDataAdapter("select * from " & rvblestble, con)
        da.Fill(dt)
        Dim no_ofcols As Integer
        no_ofcols = dt.Columns.Count
        Dim z As Integer
        ' With 7 columns, j is 6, so z takes the values 1, 3 and 5. That copies column 1 into 2, 3
        ' into 4 and 5 into 6. The table is expected to have an odd column count, because an even
        ' count makes the last step read Columns(z + 1) past the end.
        j = no_ofcols - 1
        For z = 1 To j Step 2
            col1 = dt.Columns(z + 1).ColumnName
            col2 = dt.Columns(z).ColumnName
            cmd = New OleDbCommand("UPDATE " & rvblestble & " SET " & col1 & " = " & col2, con)
            cmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' Looks in the secret_password row for the column whose header matches deviceused, ignoring
    ''' case. Any value other than "nill" becomes the password to check, and its length sets the
    ''' password buffer size. Exit For leaves only the column loop. If several rows match, the last
    ''' one that is not "nill" wins.
    ''' </summary>
    Private Sub checkfor_secretpassword()
        Dim da As OleDbDataAdapter
        Dim dt As New DataTable
        da = New OleDbDataAdapter("select * from " & rvblestble & " where Config_Variable = 'secret_password'", con)
        da.Fill(dt)
        For Each row As DataRow In dt.Rows
            For Each col As DataColumn In dt.Columns
                If StrComp(col.ColumnName, deviceused, CompareMethod.Text) = 0 Then
                    If row(col) <> "nill" Then
                        uerrpassword = row(col)
                        passwdlen1 = (Len(uerrpassword))
                        userpass = True
                    End If
                    Exit For
                End If
            Next
        Next
        da.Dispose()
    End Sub
    ''' <summary>
    ''' Does the same lookup on the enable_password row. During reload this runs first, so a secret
    ''' password found afterwards replaces its result.
    ''' </summary>
    Private Sub checkfor_enable_password()
        Dim da As OleDbDataAdapter
        Dim dt As New DataTable
        da = New OleDbDataAdapter("select * from " & rvblestble & " where Config_Variable = 'enable_password'", con)
        da.Fill(dt)
        For Each row As DataRow In dt.Rows
            For Each col As DataColumn In dt.Columns
                If StrComp(col.ColumnName, deviceused, CompareMethod.Text) = 0 Then
                    If row(col) <> "nill" Then
                        uerrpassword = row(col)
                        userpass = True
                        passwdlen1 = (Len(uerrpassword))
                    End If
                    Exit For
                End If
            Next
        Next
        da.Dispose()
    End Sub



    ''' <summary>
    ''' Returns the console text with the refusal message and a fresh prompt. A line break goes
    ''' before the message when help was just shown or Ctrl+Z was pressed, and both flags are
    ''' cleared.
    ''' </summary>
    Private Function condforcmdstatus() As String
        Dim buffer As String
        buffer = txtconsole.Text
        If _helpDisplayed Or ctrlz Then
            _helpDisplayed = False : ctrlz = False
            buffer = buffer & vbCrLf & "command is disabled" & vbCrLf & device & prompt
        Else
            buffer = buffer & "command is disabled" & vbCrLf & device & prompt
        End If
        Return buffer
    End Function
    ''' <summary>
    ''' Uses the same pattern for an incomplete command. A device selection also forces the leading
    ''' line break and is then cleared. incompcmd is reset in the other two branches but not in the
    ''' dev_select branch.
    ''' </summary>
    Private Function condforincompcmd() As String
        Dim buffer As String
        buffer = txtconsole.Text
        If _helpDisplayed Or ctrlz Then
            _helpDisplayed = False : ctrlz = False : incompcmd = False
            buffer = buffer & vbCrLf & "incomplete command" & vbCrLf & device & prompt
        ElseIf dev_select Then
            buffer = buffer & vbCrLf & "incomplete command" & vbCrLf & device & prompt
            dev_select = False
        Else
            buffer = buffer & "incomplete command" & vbCrLf & device & prompt
            incompcmd = False
        End If
        Return buffer
    End Function
    ''' <summary>
    ''' Handles an ambiguous command the same way, except that incompcmd is not touched.
    ''' </summary>
    Private Function condforambcmd() As String
        Dim buffer As String
        buffer = txtconsole.Text
        If _helpDisplayed Or ctrlz Then
            _helpDisplayed = False : ctrlz = False
            buffer = buffer & vbCrLf & "ambigious command" & vbCrLf & device & prompt
        ElseIf dev_select Then
            buffer = buffer & vbCrLf & "ambigious command" & vbCrLf & device & prompt
            dev_select = False
        Else
            buffer = buffer & "ambigious command" & vbCrLf & device & prompt
        End If
        Return buffer
    End Function

    ''' <summary>
    ''' Extracts into query_rec the command typed after the device prompt on the last console line.
    ''' If the text ends with a line break, the last split element is empty, so the line before it
    ''' is used. If neither line starts with the device name, query_rec keeps its old value.
    ''' </summary>
    Private Sub setdefprompt()
        Dim count, records, len1, len2, len3 As Integer
        count = 0
        Dim s3, result() As String
        s3 = device & prompt
        result = Split(txtconsole.Text, vbCrLf)
        len1 = Len(result(count))
        len2 = UBound(result)
        len3 = Len(device)
        If result(len2) <> "" And Strings.Left(result(len2), len3) = device Then

            ' With device "Router", prompt ">" and last line "Router>show ip", records is 14 - 6 -
            ' 1 = 7, and Right returns "show ip".
            records = Len(result(len2)) - Len(device) - Len(prompt)
            If InStr(result(UBound(result)), s3) Then
                query_rec = Microsoft.VisualBasic.Right(result(UBound(result)), records)
            Else
                query_rec = ""
            End If
        ElseIf Strings.Left(result(len2 - 1), len3) = device Then
            records = Len(result(len2 - 1)) - Len(device) - Len(prompt)
            If InStr(result(UBound(result) - 1), s3) Then
                query_rec = Microsoft.VisualBasic.Right(result(UBound(result) - 1), records)
            Else
                query_rec = ""
            End If
        End If
        ' The extracted text is passed through Trim_spaces and then Trim before other code reads
        ' it.
        query_rec = Trim_spaces(query_rec)
        query_rec = Trim(query_rec)
    End Sub

End Class
