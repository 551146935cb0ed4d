' The secret password, the network diagram's mouse handling and device dialogs, the flash card,
' and the check of the user's answer.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the password stored for the device in current use. It reads the rows of the
    ''' rvblestble table whose Config_Variable is 'secret_password' and looks for the column whose
    ''' name equals deviceused. If that cell holds anything other than "nill", the cell goes into
    ''' uerrpassword, its length into passwdlen1, and userpass is set. When no column matches or the
    ''' cell is "nill", all three keep their previous values, so userpass is never cleared here.
    ''' </summary>
    Private Sub proctoset_secretpass()
        Dim dtb As New DataTable
        Dim daroutvblestble = New OleDbDataAdapter("select * from " & rvblestble & " where Config_Variable = 'secret_password'", con)
        daroutvblestble.Fill(dtb)
        For Each dr As DataRow In dtb.Rows
            For Each dcol As DataColumn In dtb.Columns
                ' StrComp with CompareMethod.Text ignores case, so a column named "R1" matches a
                ' deviceused of "r1".
                If StrComp(dcol.ColumnName, deviceused, CompareMethod.Text) = 0 Then
                    If dr(dcol) <> "nill" Then
                        uerrpassword = dr(dcol)
                        passwdlen1 = Len(uerrpassword)
                        userpass = True
                    End If
                    Exit For
                End If
            Next
            ' This outer Exit For means only the first returned row is ever examined, even if
            ' several rows carry 'secret_password'.
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' A WinForms control only receives MouseWheel while it has the focus, so focusing on entry
    ''' lets the wheel scroll the diagram without a click first.
    ''' </summary>
    Private Sub panelnetdgm_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelnetdgm.MouseEnter
        panelnetdgm.Focus()
    End Sub

    ''' <summary>
    ''' Each wheel event moves the scroll position by a fixed 2 units, whatever the size of Delta: a
    ''' positive Delta scrolls up and anything else scrolls down. The value is clamped to the
    ''' scrollbar range; for example, Value 1 with Minimum 0 gives 1 - 2 = -1, which is below
    ''' Minimum, so Value is set to 0.
    ''' </summary>
    Private Sub panelnetdgm_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelnetdgm.MouseWheel
        If e.Delta > 0 Then
            If panelnetdgm.VerticalScroll.Value - 2 >= panelnetdgm.VerticalScroll.Minimum Then
                panelnetdgm.VerticalScroll.Value -= 2
            Else
                panelnetdgm.VerticalScroll.Value = panelnetdgm.VerticalScroll.Minimum
            End If
        Else
            If panelnetdgm.VerticalScroll.Value + 2 <= panelnetdgm.VerticalScroll.Maximum Then
                panelnetdgm.VerticalScroll.Value += 2
            Else
                panelnetdgm.VerticalScroll.Value = panelnetdgm.VerticalScroll.Maximum
            End If
        End If

    End Sub


    ''' <summary>
    ''' Turns a click on the diagram into a device choice. In select mode (gblnopenexp False), the
    ''' click is hit-tested against each Panel rectangle stored in netdgm_devcoord. In the other
    ''' mode it is tested against the fixed boxes in devicenames. On a hit, the device is selected
    ''' for the console, and the diagram name (empty when nothing was hit) then decides which device
    ''' dialog opens.
    ''' </summary>
    Private Sub picnetdgm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetworkDiagramPicture.MouseDown
        Dim devname1 = ""
        Dim clickx, clicky As Single
        Dim cmdnc As OleDbCommand
        Dim drnc As OleDbDataReader

        clickx = e.X
        clicky = e.Y

        If gblnopenexp = False Then
            cmdnc = New OleDbCommand("select * from netdgm_devcoord where CtlType='Panel'", con)
            drnc = cmdnc.ExecuteReader()
            While drnc.Read()
                Dim leftpos As Single = drnc("CtlLeft")
                Dim toppos As Single = drnc("CtlTop")
                Dim ctlhgt As Single = drnc("CtlHeight")
                Dim ctlwid As Single = drnc("CtlWidth")

                ' All four edges are inclusive; a panel with CtlLeft 100 and CtlWidth 40 accepts
                ' clicks with X from 100 through 140. The first matching row wins.
                If clickx >= leftpos And clickx <= leftpos + ctlwid And clicky >= toppos And clicky <= toppos + ctlhgt Then
                    ' Column 6 of the netdgm_devcoord row holds the diagram name.
                    ' functorethostname maps it to the hostname that the console selection needs.
                    devname1 = drnc(6)
                    dev_sel = functorethostname(devname1)

                    proctoseldevandexit()
                    Exit While
                Else
                    ' Every row that misses resets the cursor to the stock default. The custom
                    ' hand cursor is disposed, while the shared default object is kept.
                    Dim oldcursor As Cursor = NetworkDiagramPicture.Cursor
                    NetworkDiagramPicture.Cursor = Cursors.Default
                    If oldcursor IsNot Cursors.Default Then oldcursor.Dispose()
                End If
            End While
            drnc.Close()
        ElseIf gblnopenexp = True Then
            ' Returns "" when no box contains the click. That method also selects the device
            ' itself when it finds a hit.
            devname1 = check_thecoordinatesin_devicenamestable(clickx, clicky)
        End If
        ' The console takes its queued {END} before a dialog has the focus.
        SendKeys.Flush()
        ' With an empty name the category lookup returns "", which matches no branch, so no dialog
        ' opens.
        proctoopen_devdialog(devname1)
    End Sub

    ''' <summary>
    ''' Opens the dialog of the chosen device: its diagram name (the column of rvblestble).
    ''' </summary>
    Private Sub proctoopen_devdialog(ByVal devname1 As String)
        ' The device category comes from the Device table and decides which dialog opens; the name
        ' is trimmed before the lookup.
        Dim devcat As String = ""
        devcat = functoret_devicecat(Trim(devname1))
        ' Both controls are disabled first. If a dialog is already open (blncheckforms True), they
        ' stay disabled and nothing else happens.
        TableLayoutPanel4.Enabled = False
        NetworkDiagramPicture.Enabled = False
        If blncheckforms = False Then
            ' With no dialog open, the controls are re-enabled. They are disabled again only when
            ' a known category opens its dialog, so an unknown or empty category leaves the
            ' diagram usable.
            TableLayoutPanel4.Enabled = True
            NetworkDiagramPicture.Enabled = True
            If devcat = "AccessPoint" Then
                blncheckforms = True
                ' The access-point dialog makes the console read-only. The PC, workstation and
                ' server dialogs below set it editable instead.
                txtconsole.ReadOnly = True
                Dim accessPointForm As New frmaccesspoint
                accessPointForm.Show()
                TableLayoutPanel4.Enabled = False
                NetworkDiagramPicture.Enabled = False
            ElseIf devcat = "PC" Or devcat = "Work Station" Or devcat = "Wireless PC" Then
                blncheckforms = True
                Dim ipv4PropertiesForm As New frmipv4properties
                ipv4PropertiesForm.Show()
                txtconsole.ReadOnly = False
                TableLayoutPanel4.Enabled = False
                NetworkDiagramPicture.Enabled = False
            ElseIf devcat = "Server" Then
                blncheckforms = True
                Dim frmdhcpserver As New DhcpServerForm
                frmdhcpserver.Show()
                txtconsole.ReadOnly = False
                TableLayoutPanel4.Enabled = False
                NetworkDiagramPicture.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the Dev_cat of the first Device row whose Device_Name equals the given name, or ""
    ''' when there is no such row. A Nothing argument is sent to the query as "".
    ''' </summary>
    Private Function functoret_devicecat(ByVal clkdevname As String) As String
        Dim cmd1 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim devcat = ""
        cmd1 = New OleDbCommand("select Dev_cat from Device where Device_Name = ?", con)
        cmd1.Parameters.AddWithValue("?", If(clkdevname, ""))
        dr1 = cmd1.ExecuteReader()
        If dr1.HasRows = True Then
            dr1.Read()
            devcat = dr1(0)
        End If
        dr1.Close()
        Return devcat
    End Function
    ''' <summary>
    ''' Hit-tests against the devicenames table. Column 2 is the left edge, column 3 the top edge
    ''' and column 1 the name, and each device gets a fixed 50 by 50 box. For example, a row at
    ''' (200, 80) accepts X 200 to 250 and Y 80 to 130. The first hit selects the device and returns
    ''' its name; a miss returns "".
    ''' </summary>
    Private Function check_thecoordinatesin_devicenamestable(ByVal clickx As Single, ByVal clicky As Single) As String

        Dim devname1 As String = ""

        Dim cmdnc As OleDbCommand
        Dim drnc As OleDbDataReader

        cmdnc = New OleDbCommand("select * from devicenames", con)
        drnc = cmdnc.ExecuteReader()
        While drnc.Read()
            Dim leftpos As Single = drnc(2)
            Dim toppos As Single = drnc(3)

            If clickx >= leftpos And clickx <= leftpos + 50 And clicky >= toppos And clicky <= toppos + 50 Then
                devname1 = drnc(1)
                dev_sel = functorethostname(devname1)
                proctoseldevandexit()
                Exit While

            End If
        End While
        drnc.Close()

        Return devname1
    End Function
    ''' <summary>
    ''' Switches the console to the device in dev_sel and does nothing when dev_sel is empty. The
    ''' order matters: fetchhostnameforthe_device sets deviceused from device, and
    ''' fetchdeviceindexfromtable then reads deviceused to build prompt1. That way the prompt
    ''' appended below belongs to the newly chosen device.
    ''' </summary>
    Private Sub proctoseldevandexit()

        If dev_sel <> "" Then
            device = dev_sel
            fetchhostnameforthe_device()
            fetchdeviceindexfromtable()
            ' Selecting the whole console text and replacing it with itself plus a new line
            ' appends a fresh prompt line, such as "R1>", at the end.
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = txtconsole.Text + vbNewLine + prompt1
            ' These flags put the console into a clean state: the next line is read as a command,
            ' not as a password or paged output, and any pending buffer or response is discarded.
            dev_select = True '* now device in current use
            userpasscheck = False
            linepass = False '* current input is not password
            outputdisp = False  '* ignore outputs
            buffer1 = ""
            response = "nill"
            moredisp = False
            txtconsole.Focus()
            SendKeys.Send("{END}")
            startpmt = False

        End If
    End Sub

    ''' <summary>
    ''' Loads the Device row for deviceused. Column 0 goes into dev_used_ind and column 1 into
    ''' device_cat; with no row, both keep their old values. The prompt depends on the index: a
    ''' device "R1" with index 3 gets prompt1 "R1:", and any other index gives "R1&gt;".
    ''' </summary>
    Private Sub fetchdeviceindexfromtable()
        Dim cmddevice_cat As New OleDbCommand("select * from device where Device_Name = ?", con)
        cmddevice_cat.Parameters.AddWithValue("?", If(deviceused, ""))
        Dim drdevice_cat As OleDbDataReader = cmddevice_cat.ExecuteReader()
        If drdevice_cat.HasRows = True Then
            drdevice_cat.Read()
            dev_used_ind = drdevice_cat(0)
            device_cat = drdevice_cat(1)
        End If
        drdevice_cat.Close()
        If dev_used_ind = 3 Then
            prompt = ":"
            prompt1 = device + ":"
        Else
            prompt = ">"
            prompt1 = device + ">"
        End If
    End Sub
    ''' <summary>
    ''' Finds the column of the HostName row whose value equals device and stores that column's name
    ''' in deviceused. This is the reverse of functorethostname. In routervariables every column
    ''' from 1 on is checked, and the match is also kept in prevdev and prevdevused. In other tables
    ''' only even columns are checked; with 7 fields those are 2, 4 and 6. Without a match,
    ''' deviceused is left unchanged.
    ''' </summary>
    Private Sub fetchhostnameforthe_device()
        Dim cmd00 As New OleDbCommand("select * from " & rvblestble & " where Config_Variable = 'HostName'", con)
        Dim dr As OleDbDataReader = cmd00.ExecuteReader()
        dr.Read()
        Dim flc As Integer = dr.FieldCount
        If rvblestble = "routervariables" Then
            For i As Integer = 1 To flc - 1
                If dr(i) = device Then
                    deviceused = dr.GetName(i)
                    prevdev = device
                    prevdevused = deviceused
                    Exit For
                End If
            Next
        Else
            'using multipurpose to search the current tbl for the device value
            For i As Integer = 2 To flc - 1 Step 2
                If dr(i) = device Then
                    deviceused = dr.GetName(i)
                    Exit For
                End If
            Next
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Maps a diagram name to its hostname. It finds the HostName-row column whose name matches the
    ''' trimmed imgname, ignoring case, and returns that cell. For example, a column "Router1"
    ''' holding "R1" turns "router1" into "R1". If no column matches, imgname is returned as given.
    ''' Because no return type is declared, the result is an Object.
    ''' </summary>
    Private Function functorethostname(ByVal imgname As String)
        Dim dtb As New DataTable
        Dim daroutvblestble As OleDbDataAdapter
        daroutvblestble = New OleDbDataAdapter("SELECT * from " & rvblestble & " where Config_Variable = 'HostName' ", con)
        daroutvblestble.Fill(dtb)
        For Each dr As DataRow In dtb.Rows
            For Each dcol As DataColumn In dtb.Columns
                If StrComp(dcol.ColumnName, Trim(imgname), CompareMethod.Text) = 0 Then
                    imgname = dr(dcol)
                    Exit For
                End If
            Next
        Next
        dtb.Rows.Clear()
        Return imgname
    End Function

    ''' <summary>
    ''' Uses the same Panel hit test as a click, but only in select mode, to show a hand cursor over
    ''' devices. In the other mode the cursor is left as it is.
    ''' </summary>
    Private Sub picnetdgm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetworkDiagramPicture.MouseMove
        Dim clickx As Single = e.X, clicky As Single = e.Y
        Dim cmdnc As OleDbCommand
        Dim drnc As OleDbDataReader
        If gblnopenexp = False Then 'when in select mode the cursor should be a hand symbol
            cmdnc = New OleDbCommand("select * from netdgm_devcoord where CtlType='Panel'", con)
            drnc = cmdnc.ExecuteReader()
            While drnc.Read()
                Dim leftpos As Single = drnc("CtlLeft")
                Dim toppos As Single = drnc("CtlTop")
                Dim ctlhgt As Single = drnc("CtlHeight")
                Dim ctlwid As Single = drnc("CtlWidth")
                If clickx >= leftpos And clickx <= leftpos + ctlwid And clicky >= toppos And clicky <= toppos + ctlhgt Then
                    ' A new Cursor is built from the Hand resource on every move over a device, and
                    ' the hand it replaces is disposed (the stock default is shared and kept).
                    Dim ms As New MemoryStream(My.Resources.Hand)
                    Dim oldcursor As Cursor = NetworkDiagramPicture.Cursor
                    NetworkDiagramPicture.Cursor = New Cursor(ms)
                    If oldcursor IsNot Cursors.Default Then oldcursor.Dispose()
                    Exit While
                Else
                    ' A row that misses resets the cursor before later rows are tested. Since the
                    ' loop stops at the first hit, a device found after some misses still ends
                    ' with the hand cursor.
                    Dim oldcursor As Cursor = NetworkDiagramPicture.Cursor
                    NetworkDiagramPicture.Cursor = Cursors.Default
                    If oldcursor IsNot Cursors.Default Then oldcursor.Dispose()
                End If
            End While
            drnc.Close()
        End If
    End Sub


    ''' <summary>
    ''' blncheckisformopen lets only one flash-card window be opened from here, and the button is
    ''' disabled as soon as that window is shown.
    ''' </summary>
    Private Sub butflashcard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butflashcard.Click
        If blncheckisformopen = False Then
            blncheckisformopen = True
            Dim frmhtmlflash As New frmflashcard
            frmhtmlflash.Show()
            butflashcard.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Records the lab file name for the current question. ".con" is appended ("lab3" becomes
    ''' "lab3.con") and written to resfilename of the simulator1qus row whose qid is gcurqid, using
    ''' a separate connection to CCST-Networking.mdb in the application folder.
    ''' </summary>
    Private Sub update_todatabase(ByVal labpath As String)
        Dim updtcon As OleDbConnection
        Dim updtcmd As OleDbCommand

        labpath = labpath + ".con"
        Try
            updtcon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            updtcon.Open()
        Catch ex As Exception
            Throw
        End Try

        updtcmd = New OleDbCommand("update simulator1qus set resfilename=? where qid=" & gcurqid, updtcon)
        updtcmd.Parameters.AddWithValue("?", labpath)
        updtcmd.ExecuteNonQuery()
        updtcon.Close()
        updtcon = Nothing
    End Sub

    ''' <summary>
    ''' Grades the user's device settings against the current question. It first stores the ".con"
    ''' file name as update_todatabase does, then reads the question row. Column 3 holds the
    ''' expected answer, column 7 selects the settings table and column 8 selects which fields to
    ''' compare. The chosen fields from the first row of that table are trimmed and joined with "#".
    ''' On an exact match userans becomes 'yes'; on a mismatch nothing is written, so any earlier
    ''' value stays.
    ''' </summary>
    Private Sub save_userans(ByVal labpath As String)
        Dim resfname As String = ""
        Dim results As String = ""
        Dim qstansss As String = ""
        Dim qstansver As String = ""
        Dim cmd1, cmd0 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim updtcon As OleDbConnection

        Try
            updtcon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            updtcon.Open()
        Catch ex As Exception
            Throw
        End Try
        labpath = labpath + ".con"
        cmd0 = New OleDbCommand("update simulator1qus set resfilename=? where qid=" & gcurqid, updtcon)
        cmd0.Parameters.AddWithValue("?", labpath)
        cmd0.ExecuteNonQuery()

        cmd1 = New OleDbCommand("select * from simulator1qus where qid=" & gcurqid, updtcon)
        dr1 = cmd1.ExecuteReader()
        If dr1.HasRows = True Then
            dr1.Read()
            ' With no question row these stay "", so no branch below matches and only the file
            ' name is updated.
            qstansss = dr1(3)
            resfname = dr1(7)
            results = dr1(8)
        End If
        dr1.Close()

        If resfname = "accwireless" Then
            If results = "ssidname" Then
                ' The settings tables are read through the shared con connection, while the
                ' grading updates go through updtcon.
                cmd1 = New OleDbCommand("select * from accpoint_wireless", con)
                dr1 = cmd1.ExecuteReader()
                If dr1.HasRows = True Then
                    dr1.Read()
                    qstansver = dr1(2)
                End If
                dr1.Close()

                qstansver = Trim(qstansver)
                ' An empty setting is turned into "NA", so it counts as correct only when the
                ' stored answer is "NA" itself.
                If qstansver = "" Then
                    qstansver = "NA"
                End If
                If qstansver = qstansss Then
                    cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                    cmd1.ExecuteNonQuery()
                End If
            ElseIf results = "channel" Then
                cmd1 = New OleDbCommand("select * from accpoint_wireless", con)
                dr1 = cmd1.ExecuteReader()
                If dr1.HasRows = True Then
                    dr1.Read()
                    qstansver = dr1(3)
                End If
                dr1.Close()

                qstansver = Trim(qstansver)
                If qstansver = "" Then
                    qstansver = "NA"
                End If
                If qstansver = qstansss Then
                    cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                    cmd1.ExecuteNonQuery()
                End If
            End If
        ElseIf resfname = "accstaticip" Then
            If results = "staticip" Then
                cmd1 = New OleDbCommand("select * from accpoint_setup_staticip", con)
                dr1 = cmd1.ExecuteReader()
                If dr1.HasRows = True Then
                    dr1.Read()
                    Dim localip As String = dr1(0)
                    localip = Trim(localip)
                    Dim localmask As String = dr1(1)
                    localmask = Trim(localmask)

                    qstansver = localip + "#" + localmask
                End If
                dr1.Close()

                qstansver = Trim(qstansver)
                If qstansver = "" Then
                    qstansver = "NA"
                End If
                If qstansver = qstansss Then
                    cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                    cmd1.ExecuteNonQuery()
                End If
            End If
        ElseIf resfname = "pcwireless" Then
            If results = "ssid" Then
                cmd1 = New OleDbCommand("select * from pcwirelessconf", con)
                dr1 = cmd1.ExecuteReader()
                If dr1.HasRows = True Then
                    dr1.Read()
                    Dim ssidn As String = dr1(2)
                    ssidn = Trim(ssidn)

                    qstansver = ssidn
                End If
                dr1.Close()

                qstansver = Trim(qstansver)
                If qstansver = "" Then
                    qstansver = "NA"
                End If
                If qstansver = qstansss Then
                    cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                    cmd1.ExecuteNonQuery()
                End If
            ElseIf results = "ssidwep" Then
                cmd1 = New OleDbCommand("select * from pcwirelessconf", con)
                dr1 = cmd1.ExecuteReader()
                If dr1.HasRows = True Then
                    dr1.Read()
                    Dim ssidn As String = dr1(2)
                    ssidn = Trim(ssidn)
                    Dim wep As String = dr1(4)
                    wep = Trim(wep)
                    Dim keys As String = dr1(5)
                    keys = Trim(keys)

                    ' The answer takes the form ssid#wep#keys, built from columns 2, 4 and 5 of
                    ' pcwirelessconf.
                    qstansver = ssidn + "#" + wep + "#" + keys
                End If
                dr1.Close()

                qstansver = Trim(qstansver)
                If qstansver = "" Then
                    qstansver = "NA"
                End If
                If qstansver = qstansss Then
                    cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                    cmd1.ExecuteNonQuery()
                End If
            End If
        ElseIf resfname = "dhcpserver" Then
            cmd1 = New OleDbCommand("select * from dhcpserver_tbl", con)
            dr1 = cmd1.ExecuteReader()
            If dr1.HasRows = True Then
                dr1.Read()
                Dim servip As String = dr1(0)
                servip = Trim(servip)
                Dim servmask As String = dr1(1)
                servmask = Trim(servmask)
                Dim servgateway As String = dr1(2)
                servgateway = Trim(servgateway)
                Dim startip As String = dr1(3)
                startip = Trim(startip)
                Dim endip As String = dr1(4)
                endip = Trim(endip)
                Dim submask As String = dr1(5)
                submask = Trim(submask)
                Dim gateway As String = dr1(6)
                gateway = Trim(gateway)

                ' Seven dhcpserver_tbl fields are joined in column order 0 to 6. The stored answer
                ' must list them in this same order, with six "#" separators.
                qstansver = servip + "#" + servmask + "#" + servgateway + "#" + startip + "#" + endip + "#" + submask + "#" + gateway
            End If
            dr1.Close()

            qstansver = Trim(qstansver)
            If qstansver = "" Then
                qstansver = "NA"
            End If
            If qstansver = qstansss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            End If
        End If
        updtcon.Close()
        updtcon = Nothing
    End Sub

    ''' <summary>
    ''' Grades the current question from a saved result file instead of live settings. Column 3
    ''' gives the expected answer and column 6 the file name inside the Simures folder. When the
    ''' file name is "NA", userans is set to 'NA'. Unlike save_userans, a mismatch also writes 'NA',
    ''' so the row always ends with either 'yes' or 'NA'.
    ''' </summary>
    Private Sub readfromfile_simulator2ques()
        Dim flnm As String = ""
        Dim strtmpss As String = ""
        Dim cmd1 As OleDbCommand
        Dim dr2 As OleDbDataReader
        Dim updtcon As OleDbConnection

        Try
            updtcon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            updtcon.Open()
        Catch ex As Exception
            Throw
        End Try

        cmd1 = New OleDbCommand("select * from simulator1qus where qid=" & gcurqid, updtcon)
        dr2 = cmd1.ExecuteReader()
        If dr2.HasRows = True Then
            dr2.Read()
            strtmpss = dr2(3)
            flnm = dr2(6)
        End If
        dr2.Close()

        If flnm <> "NA" Then
            flnm = App_path() & "\Simures\" & flnm

            ' All six readers run before any comparison, and each extracts its own section of the
            ' same file. The question is correct if any one result equals the expected answer
            ' exactly.
            Dim tmpansver0 As String = accpointwirelessfromfile1(flnm, strtmpss)
            Dim tmpansver1 As String = pcipv4wirelesspropfromfile1(flnm, strtmpss)
            Dim tmpansver2 As String = dhcpserverparametersfromfile1(flnm, strtmpss)
            Dim tmpansver3 As String = accpointautoconfdhcpfromfile1(flnm, strtmpss)
            Dim tmpansver4 As String = pcipv4propfromfile1(flnm, strtmpss)
            Dim tmpansver5 As String = accpointstaticipfromfile1(flnm, strtmpss)
            If tmpansver0 = strtmpss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            ElseIf tmpansver1 = strtmpss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            ElseIf tmpansver2 = strtmpss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            ElseIf tmpansver3 = strtmpss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            ElseIf tmpansver4 = strtmpss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            ElseIf tmpansver5 = strtmpss Then
                cmd1 = New OleDbCommand("update simulator1qus set userans='yes' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            Else
                cmd1 = New OleDbCommand("update simulator1qus set userans='NA' where qid=" & gcurqid, updtcon)
                cmd1.ExecuteNonQuery()
            End If
        Else
            cmd1 = New OleDbCommand("update simulator1qus set userans='NA' where qid=" & gcurqid, updtcon)
            cmd1.ExecuteNonQuery()
        End If

        updtcon.Close()
        updtcon = Nothing
    End Sub
    Private Function pcipv4propfromfile1(ByVal fname As String, ByVal strtmpans As String) As String
        Dim tmpans As String = ""
        Dim strppropperfile As String = ""

        If IO.File.Exists(fname) Then
            Dim fs As FileStream
            Dim sr As StreamReader
            Dim lnstrg As String

            ' Open the file to read from.
            fs = New FileStream(fname, IO.FileMode.Open, IO.FileAccess.Read)
            sr = New StreamReader(fs)

            ' Peek returns -1 at the end of the stream. If the marker is absent, this loop
            ' consumes the whole file and the second loop adds nothing.
            While sr.Peek <> -1
                lnstrg = sr.ReadLine()
                lnstrg = Trim(lnstrg)
                If lnstrg = "pcipv4prop" Then
                    Exit While
                End If
            End While
            While sr.Peek <> -1
                lnstrg = sr.ReadLine()
                lnstrg = Trim(lnstrg)
                If lnstrg = "pcipv4wirelessprop" Then
                    Exit While
                End If
                strppropperfile = strppropperfile & lnstrg
            End While
            ' Closing the StreamReader also closes the FileStream under it.
            sr.Close()
        End If
        strppropperfile = Trim(strppropperfile)
        Return strppropperfile
    End Function


End Class
