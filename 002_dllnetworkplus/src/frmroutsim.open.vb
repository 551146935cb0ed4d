' The window's events and the opening of a lab (.exp) or saved configuration (.con).
Imports System.IO
Imports System.Data.OleDb
Imports dllnetworkplus.modroutsim
Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-enables the lab panel, diagram, flashcard button and answer button whenever the main
    ''' window regains focus and the matching open-form flag is False, undoing whatever disabled
    ''' them while another window was up.
    ''' </summary>
    Private Sub frmroutsim_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If blncheckforms = False Then
            TableLayoutPanel4.Enabled = True
            NetworkDiagramPicture.Enabled = True

        End If
        If blncheckisformopen = False Then
            butflashcard.Enabled = True
        End If
        If blnrevcoransopen = False Then
            butshowans.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Only closes started by the user are checked; other close reasons pass through untouched.
    ''' Both branches first clear TopMost on the helper forms, and the close is cancelled if any of
    ''' the three open-form flags is still True.
    ''' </summary>
    Private Sub frmroutsim_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If blncheckforms = False And blncheckisformopen = False And blnrevcoransopen = False Then
                checktopmostofforms()
            Else
                checktopmostofforms()

                MsgBox("Please close all the opened forms before exiting the main window", MsgBoxStyle.OkOnly)
                e.Cancel = True
            End If


        Else

        End If
    End Sub
    ''' <summary>
    ''' Walks every open form late-bound as Object and sets TopMost False on the two named helper
    ''' forms; any exception from the late-bound access is swallowed.
    ''' </summary>
    Private Sub checktopmostofforms()
        Try
            For Each x As Object In Application.OpenForms
                If x.Name = "frmflashcard" Then
                    x.topmost = False
                End If
                If x.Name = "frmshowcorans" Then
                    x.topmost = False
                End If

            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: the console prompt and state flags are reset before loadlab_click reads
    ''' the lab, and filldevin_combobox runs after it because the load chooses the table names and
    ''' rows the combo box reads.
    ''' </summary>
    Private Sub frmroutsim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        appbegin = True
        prompt = ":"
        prompt1 = device & ":"
        txtconsole.SelectionStart = 0
        txtconsole.SelectedText = Space(10) & "CLI Interface" & vbCrLf & vbCrLf & Space(10) & _
                                  "Press " & Chr(34) & "Enter" & Chr(34) & " to start"
        txtconsole.Focus()
        startpmt = True
        set_truefalse_variables()

        blncheckisformopen = False
        blnrevcoransopen = False
        butflashcard.Visible = False
        butsave.Enabled = True

        loadlab_click()

        filldevin_combobox()

        ' Saving and resetting are turned off whenever gblnuserres1 is set, whichever branch below
        ' runs.
        If gblnuserres1 = True Then
            butsave.Enabled = False
            butreset.Enabled = False
        End If


        ' The two flags give four cases: gblnusercorans decides whether the answer button is
        ' enabled, and gblnuserres1 decides whether it reads "Show Answer" or "View Correct
        ' Answer".
        If gblnusercorans = True And gblnuserres1 = False Then
            butshowans.Enabled = True
            butshowans.Text = "Show Answer"
        ElseIf gblnusercorans = True And gblnuserres1 = True Then
            butshowans.Enabled = True
            butshowans.Text = "View Correct Answer"
        ElseIf gblnusercorans = False And gblnuserres1 = False Then
            butshowans.Enabled = False
            butshowans.Text = "Show Answer"
        ElseIf gblnusercorans = False And gblnuserres1 = True Then
            butshowans.Enabled = False
            butshowans.Text = "View Correct Answer"

        End If

        proctosetfontfor_controls()

    End Sub
    ''' <summary>
    ''' Each of these controls gets its own new Font object sized to gintfontsize.
    ''' </summary>
    Private Sub proctosetfontfor_controls()

        lblqus.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)
        lblinstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)
        txtinstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)
        lblinst.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)
        lblnw.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)

        lblseldev.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)
        cboDevicelist.Font = New System.Drawing.Font("Microsoft Sans Serif", gintfontsize, System.Drawing.FontStyle.Regular)


    End Sub
    ''' <summary>
    ''' Resets the console and parser state so a new lab starts from a clean prompt; virt_link_pair
    ''' keeps its first element through ReDim Preserve, while ipaddarr and redist_prot are cut to
    ''' one empty element.
    ''' </summary>
    Private Sub set_truefalse_variables()
        initmessage = False
        userpasscheck = False
        linepass = False
        HelpShown = False
        exitdisp = False
        downkey = False
        uparrow = False
        userpass = False
        outputdisp = False
        buffer1 = ""
        current_configfile = ""
        response = "nill"
        moredisp = False
        mousedisp = False
        telsuspend = False
        telsuspend1 = False
        spacedisp = False
        tel_id = 0
        HistoryIndex = 1

        ReDim Preserve virt_link_pair(0)
        ReDim ipaddarr(0)
        ReDim redist_prot(0)
    End Sub
    ''' <summary>
    ''' Returns the second piece of expfilepath split on dots, so "lab1.exp" gives "exp";
    ''' loadlab_click uses it to choose the loader.
    ''' </summary>
    Private Function extract_labext() As String
        Dim words() As String
        words = Split(expfilepath, ".")
        Return words(1)

    End Function


    ''' <summary>
    ''' Returns the text before the first dot, so "lab1.exp" gives "lab1".
    ''' </summary>
    Private Function extract_labname() As String
        Dim words() As String
        words = Split(expfilepath, ".")

        Return words(0)

    End Function
    ''' <summary>
    ''' The folder comes from gblnuserres: Simures when True, userconf_files otherwise, under
    ''' App_path. An "exp" file is loaded here, a "con" file goes to proctoload_conffile, and any
    ''' other extension loads nothing.
    ''' </summary>
    Private Sub loadlab_click()
        gblnopenexp = False

        Dim filString As String
        Dim labext As String
        labext = extract_labext()



        filString = expfilepath
        If gblnuserres = True Then
            filString = App_path() & "\Simures\" & filString

        Else
            filString = App_path() & "\userconf_files\" & filString

        End If

        If labext = "exp" Then



            ' A missing .exp file only raises the message box; the tables and current_configfile
            ' stay as they were.
            If IO.File.Exists(filString) = True Then

                current_configfile = filString
                ' Table names are set before the tables are emptied and refilled, since the later
                ' steps build their SQL from those names.
                assigndeftableto_variables()

                delete_tableentries()


                ReDim ipaddarr(0)
                ReDim redist_prot(0)

                insertdatato_routervartable()

                delcolumn()
                ' openfile reads the file first; each *_fromfile call after it reads one more
                ' section of the same file.
                openfile(filString)

                fetch_netdesfromfile(filString)

                subint_fromfile(filString)

                switchmacaddr_fromfile(filString)

                devcoordinates_fromfile(filString)
                devconntype_fromfile(filString)
                pcipv4prop_fomfile(filString)
                pcipv4wirelessprop_fromfile(filString)
                accpointautoconfdhcp_fromfile(filString)
                accpointstaticip_fromfile(filString)
                accpointwirelessconf_fromfile(filString)
                dhcpserverparameters_fromfile(filString)
                dhcpuserlogin_fromfile(filString)

                accpointmacfilter_fromfile(filString)


                bgptableinfo_fromfile(filString)

                ' These follow-up steps run after every section has been read, since they work
                ' from the tables the readers filled.
                fetchthedevusedandind()
                updateintstatefor_pc()
                populate_arptable()
                rempcswitchfrom_inttbl()
                fetchdatafrom_ethiplisttable()
                add_sw_riplist()
                setdefvaluesforroutsim()


            Else

                MsgBox("Not able to find the Lab Path", MsgBoxStyle.Critical, "Load Lab Failure")

            End If

        ElseIf labext = "con" Then
            proctoload_conffile(filString)


        End If


    End Sub
    ''' <summary>
    ''' Fills the device list from the HostName row of the current variables table. In
    ''' routervariables every column after the first holds a host name; other tables are read at
    ''' every second column starting at 2.
    ''' </summary>
    Private Sub filldevin_combobox()

        Dim cmd1 As OleDbCommand
        Dim dr As OleDbDataReader
        Dim valu, i As Integer
        valu = 0
        i = 0

        cboDevicelist.Items.Clear()
        cmd1 = New OleDbCommand("select * from " & rvblestble & " where Config_Variable = 'HostName'", con)
        dr = cmd1.ExecuteReader

        dr.Read()
        valu = dr.FieldCount

        If rvblestble = "routervariables" Then

            For i = 1 To valu - 1
                cboDevicelist.Items.Add(dr(i))

            Next
        Else

            For i = 2 To valu Step 2
                cboDevicelist.Items.Add(dr(i))
            Next
        End If

        dr.Close()
        ' The first device is selected, so the combo box needs at least one item here.
        cboDevicelist.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' An empty path skips all loading, but the diagram is still redrawn and the console focused.
    ''' </summary>
    Private Sub proctoload_conffile(ByVal filepath As String)

        Dim cmd As OleDbCommand

        Select Case filepath


            Case ""

            Case Else

                ' Fixed table names must be in place before frmaptble is used in the DELETE and
                ' rvblestble is rebuilt.
                assigntblnameto_variable()

                net_des = ""

                clearthetable_entries()

                cmd = New OleDbCommand(" DELETE * from " & frmaptble, con)
                cmd.ExecuteNonQuery()

                insertinto_routervariablestable()

                ' The tables are cleared and rvblestble rebuilt before openfile, so rows left from
                ' an earlier lab are gone before the file's rows are added.
                delcolumn()
                current_configfile = filepath
                openfile(filepath)
                ' device_id_populate runs right after openfile and reads ospf_dev and ospf_ip,
                ' then fetchthedevusedandind follows.
                device_id_populate()
                fetchthedevusedandind()
                net_des_fromfile(filepath)
                vlanadd_fromfile(filepath)
                macadd_fromfile(filepath)
                port_security_fromfile(filepath)
                framemap_fromfile(filepath)


                ' This step comes before intdev_fromfile and intdet_fromfile, unlike the .exp path
                ' where it runs after all the readers.
                rempcswitchfrom_inttbl()

                intdev_fromfile(filepath)

                intdet_fromfile(filepath)
                vlink_fromfile(filepath)
                nat_device_fromfile(filepath)
                natmap_fromfile(filepath)
                acclist_fromfile(filepath)
                ExtAclistfromfile(filepath)

                mac_add_from_fileforrouter(filepath)

                IPv6info_fromfile(filepath)
                DHCPinfo_fromfile(filepath)
                routeredistinfo_fromfile(filepath)


                devcoordinates_fromconfigfile(filepath)

                eigrpasnum_fromfile(filepath)
                deviceconntype_fromfile(filepath)
                natpool_fromfile(filepath)

                pcipv4propfromfile(filepath)
                pcipv4wirelesspropfromfile(filepath)
                accpointautoconfdhcpfromfile(filepath)
                accpointstaticipfromfile(filepath)
                accpointwirelessfromfile(filepath)
                dhcpserverparametersfromfile(filepath)
                dhcpserveruserloginfromfile(filepath)
                accpointmacfilterfromfile(filepath)


                add_sw_riplist()
                setdefvaluesforroutsim()


        End Select
        proctoloadnetdgm()
        txtconsole.Focus()

    End Sub
    ''' <summary>
    ''' Drops and re-creates the variables table with just the Config_Variable column, then copies
    ''' one row per config_template row; device columns are not part of the new table.
    ''' </summary>
    Private Sub insertinto_routervariablestable()
        Dim query As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim config_var As String

        query = "DROP TABLE " & rvblestble
        cmd = New OleDbCommand(query, con)
        cmd.ExecuteNonQuery()

        query = "CREATE TABLE " & rvblestble & " (Config_Variable TEXT)"
        cmd = New OleDbCommand(query, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("SELECT Config_Variable FROM config_template  ", con)
        dr = cmd.ExecuteReader

        While dr.Read()
            config_var = dr(0)
            ' The value goes in as a parameter, so quotes in a variable name do not break the
            ' INSERT.
            query = "INSERT INTO " & rvblestble & " (Config_Variable) VALUES (?)"
            cmd = New OleDbCommand(query, con)
            cmd.Parameters.AddWithValue("?", config_var)
            cmd.ExecuteNonQuery()
        End While
        dr.Close()


    End Sub
    ''' <summary>
    ''' For each OSPF device, picks the highest dotted address among its ospf_ip rows and writes it
    ''' as that device's device_id.
    ''' </summary>
    Private Sub device_id_populate()
        Dim cmd As OleDbCommand
        Dim dr1, dr2 As OleDbDataReader
        Dim ref As Integer = 0
        Dim str_ipadd As String
        str_ipadd = "UA"
        cmd = New OleDbCommand("SELECT * from ospf_dev ", con)
        dr1 = cmd.ExecuteReader()

        While dr1.Read()
            ref = dr1(0)
            cmd = New OleDbCommand("SELECT ip from  ospf_ip where ref = " & ref & " ", con)
            dr2 = cmd.ExecuteReader()
            ' The first row seeds the candidate; the loop below compares each later row against
            ' it.
            If dr2.HasRows Then
                dr2.Read()
                str_ipadd = dr2(0)
            End If

            While dr2.Read()


                Dim octet() As String
                Dim octet1() As String
                octet = Split(str_ipadd, ".")
                octet1 = Split(dr2(0), ".")
                If UBound(octet) = 3 And UBound(octet1) = 3 Then
                    Dim ip1 As String = octet(0)
                    Dim ip2 As String = octet1(0)

                    ' Each later octet is padded to three digits, so the joined numbers order as
                    ' the addresses do and the highest address is kept.
                    For j = 1 To 3
                        ip1 = ip1 & octet(j).PadLeft(3, "0"c)
                        ip2 = ip2 & octet1(j).PadLeft(3, "0"c)
                    Next
                    If CDbl(ip1) < CDbl(ip2) Then
                        str_ipadd = dr2(0)

                    End If
                ElseIf UBound(octet1) = 3 Then
                    str_ipadd = dr2(0)

                End If

            End While
            dr2.Close()
            ' osdevtble is set to "ospf_dev" by assigntblnameto_variable, so the update writes to
            ' the same table the outer reader walks.
            cmd = New OleDbCommand("UPDATE " & osdevtble & " SET  device_id  = ? where dev_no = " & ref & "", con)
            cmd.Parameters.AddWithValue("?", str_ipadd)
            cmd.ExecuteNonQuery()
            ' A device with no ospf_ip rows stores "UA" instead of an address, the first one too.
            str_ipadd = "UA"

        End While
        dr1.Close()


    End Sub


    ''' <summary>
    ''' Empties eight device, VLAN, MAC, port-security, interface and RIP-list tables before a
    ''' configuration is loaded.
    ''' </summary>
    Private Sub clearthetable_entries()
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("DELETE * from device", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from vlan_info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from mac_addr", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from port_security", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("DELETE * from int_device", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from int_det", con)
        cmd.ExecuteNonQuery()


        cmd = New OleDbCommand("DELETE * from eth_iplist", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from sw_riplist", con)
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Sets the table names used by the .con loader; the .exp path sets them through
    ''' assigndeftableto_variables instead.
    ''' </summary>
    Private Sub assigntblnameto_variable()
        rvblestble = "routervariables"
        rdevtble = "rout_dev"
        riptbl = "route_ip"

        osdevtble = "ospf_dev"
        osiptbl = "ospf_ip"
        eidevtble = "eigrp_dev"
        eiiptbl = "eigrp_ip"
        tbl_nat_dev = "nat_dev"
        tbl_nat_inout = "nat_inout"
        frdevtble = "frame_device"
        friptble = "frame_ip"
        frmaptble = "frame_map"


        bgpdevtbl = "bgp_dev"
        bgpiptbl = "bgp_ip"

    End Sub


    ''' <summary>
    ''' Clears the console output state left by loading, redraws the network diagram and makes the
    ''' console editable again.
    ''' </summary>
    Private Sub setdefvaluesforroutsim()
        outputdisp = False

        buffer1 = ""
        response = "nill"
        moredisp = False


        proctoloadnetdgm()
        txtconsole.Focus()
        txtconsole.ReadOnly = False


    End Sub
End Class
