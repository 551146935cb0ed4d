' The diagram and its device coordinates, the BGP section and the tables of a lab file, and the
' console's redraws for the arrow keys.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form


    Public Sub proctoloadnetdgm()
        ' The image name is whatever precedes the first dot of expfilepath, so "lab3.exp" gives
        ' "lab3.jpg"; the image always comes from the userconf_files folder, whatever gblnuserres
        ' holds.
        Dim arr_expname() = Split(expfilepath, ".")
        Dim strndgmimg As String
        strndgmimg = arr_expname(0) & ".jpg"
        ndgmpath = Path.Combine(App_path(), "userconf_files", strndgmimg)
        Me.NetworkDiagramPicture.Load(ndgmpath)
        ' Device coordinates are reloaded into netdgm_devcoord only when gblnopenexp is False and
        ' a lab file name is set; otherwise the table keeps its current rows.
        If gblnopenexp = False Then
            If expfilepath <> "" Then
                fetchdevcoord_savetotable()
            End If
        End If

        strnetdes = net_des
        ' The label is cleared first so that a description without "#" leaves it empty, while
        ' strnetdes keeps the whole of net_des.
        strnetlabel = ""
        checkfornetdes(strnetdes)
        txtinstructions.Text = networkinst
        ' The flashcard button is only ever shown here, never hidden, so it stays visible from an
        ' earlier lab with a flashcard.
        If networkflashcard <> "" Then
            butflashcard.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Splits at the first "#" and writes both parts to the form fields rather than returning a
    ''' value, e.g. "Net1#Lab" gives strnetdes "Net1" and strnetlabel "Lab"; with no "#" neither
    ''' field is touched.
    ''' </summary>
    Private Function checkfornetdes(ByVal strdes As String)
        Dim lngindx As Integer
        lngindx = InStr(strdes, "#")
        If lngindx > 0 Then
            strnetdes = Mid(strdes, 1, lngindx - 1)
            strnetlabel = Mid(strdes, lngindx + 1)
        End If
    End Function

    ''' <summary>
    ''' Refills netdgm_devcoord from the lab file: an "exp" lab is parsed here, a "con" lab goes to
    ''' fetchdevcoordfromconffile_savetotable, and any other extension leaves the table as it is.
    ''' </summary>
    Private Sub fetchdevcoord_savetotable()
        Dim gdevcoord, vdatainsert As String
        Dim FIELD() As String
        Dim i As Integer
        Dim vx As String
        Dim cmd As OleDbCommand
        Dim tblreader As OleDbDataReader
        Dim lab_f_coordpath As String
        Dim attrstr As String
        Dim attrlen, vsagain As Integer
        gdevcoord = ""
        vdatainsert = ""


        'Read the coordinates from the lab's own folder, as loadlab_click does
        lab_f_coordpath = App_path() & IIf(gblnuserres, "\Simures\", "\userconf_files\") & expfilepath
        Dim strlabext As String
        strlabext = extract_labext()
        If strlabext = "exp" Then
            If File.Exists(lab_f_coordpath) = True Then
                Dim fs2 As FileStream
                fs2 = New FileStream(lab_f_coordpath, FileMode.Open, FileAccess.Read)
                Dim sr2 As StreamReader
                sr2 = New StreamReader(fs2)
                ' Skips lines up to the "<img_coordinates>" marker; if the marker is missing this
                ' loop consumes the whole file, so the record loop below never runs and the table
                ' is left empty after the delete.
                Do While sr2.Peek <> -1
                    attrstr = sr2.ReadLine
                    attrstr = Trim(attrstr)
                    If attrstr = "<img_coordinates>" Then
                        Exit Do
                    End If
                Loop

                ' The query reads only the table's shape: each column name goes into the insert
                ' column list and each column's .NET type name into FIELD, in column order.
                cmd = New OleDbCommand("select * from netdgm_devcoord", con)
                cmd.ExecuteNonQuery()
                tblreader = cmd.ExecuteReader()
                tblreader.Read()
                attrlen = tblreader.FieldCount - 1
                ReDim FIELD(attrlen)
                For i = 0 To attrlen
                    gdevcoord = gdevcoord & tblreader.GetName(i) & ","
                    FIELD(i) = tblreader.GetFieldType(i).ToString
                Next
                tblreader.Close()
                ' Drops the trailing comma, e.g. "a,b,c," becomes "a,b,c".
                gdevcoord = Strings.Left(gdevcoord, Len(gdevcoord) - 1)
                vsagain = 0
                ' All existing coordinate rows are removed before the file's records are inserted,
                ' so the table ends up holding only this lab's devices.
                cmd = New OleDbCommand("delete * from netdgm_devcoord", con)
                cmd.ExecuteNonQuery()
                ' Each line holds one value for the next column in table order, and a line
                ' starting with "EOR" closes the record; a blank line or "<pcipv4prop>" ends the
                ' section, and a record with no closing "EOR" is never inserted.
                Do While sr2.Peek <> -1
                    attrstr = sr2.ReadLine
                    attrstr = Trim(attrstr)
                    If attrstr = "" Or attrstr = "<pcipv4prop>" Then
                        Exit Do
                    End If
                    attrlen = InStr(attrstr, "EOR")
                    If attrlen = 1 Then
                        ' Three value lines followed by "EOR" give vdatainsert "v1,v2,v3," and,
                        ' after the comma is cut, one insert of three values; vsagain then
                        ' restarts at the first column.
                        vdatainsert = Strings.Left(vdatainsert, Len(vdatainsert) - 1)
                        cmd = New OleDbCommand("insert into netdgm_devcoord(" & gdevcoord & ") values(" & vdatainsert & ")", con)
                        cmd.ExecuteNonQuery()
                        vdatainsert = ""
                        vsagain = 0
                    Else
                        ' configstr gets the raw line and the type name of the column at position
                        ' vsagain, and its result is placed in the values list as returned.
                        vx = configstr(attrstr, FIELD(vsagain))
                        vdatainsert = vdatainsert & vx & ","
                        vsagain = vsagain + 1
                    End If
                Loop
                sr2.Close()
            End If
            'read the coordinates whose lab extension is con
        ElseIf strlabext = "con" Then
            fetchdevcoordfromconffile_savetotable(lab_f_coordpath)
        End If

    End Sub

    ''' <summary>
    ''' Same record format and table refill as the "exp" branch of fetchdevcoord_savetotable, but
    ''' the section starts at the plain line "image_coordinates" and ends at a blank line or "nat
    ''' pool".
    ''' </summary>
    Private Sub fetchdevcoordfromconffile_savetotable(ByVal fullpath As String)
        Dim gdevcoord, vdatainsert As String
        Dim FIELD() As String
        Dim i As Integer
        Dim vx As String
        Dim cmd As OleDbCommand
        Dim tblreader As OleDbDataReader
        Dim attrstr As String
        Dim attrlen, vsagain As Integer
        gdevcoord = ""
        vdatainsert = ""

        If File.Exists(fullpath) = True Then

            Dim fs2 As FileStream
            fs2 = New FileStream(fullpath, FileMode.Open, FileAccess.Read)
            Dim sr2 As StreamReader
            sr2 = New StreamReader(fs2)
            ' Without the "image_coordinates" line the reader reaches end of file here and the
            ' table is only emptied.
            Do While sr2.Peek <> -1
                attrstr = sr2.ReadLine
                attrstr = Trim(attrstr)
                If attrstr = "image_coordinates" Then
                    Exit Do
                End If
            Loop

            cmd = New OleDbCommand("select * from netdgm_devcoord", con)
            cmd.ExecuteNonQuery()
            tblreader = cmd.ExecuteReader()
            tblreader.Read()
            attrlen = tblreader.FieldCount - 1
            ReDim FIELD(attrlen)
            For i = 0 To attrlen
                gdevcoord = gdevcoord & tblreader.GetName(i) & ","
                FIELD(i) = tblreader.GetFieldType(i).ToString
            Next
            tblreader.Close()
            gdevcoord = Strings.Left(gdevcoord, Len(gdevcoord) - 1)
            vsagain = 0
            cmd = New OleDbCommand("delete * from netdgm_devcoord", con)
            cmd.ExecuteNonQuery()
            ' Values are gathered one per line in column order until a line starting with "EOR"
            ' inserts them as one row.
            Do While sr2.Peek <> -1
                attrstr = sr2.ReadLine
                attrstr = Trim(attrstr)
                If attrstr = "" Or attrstr = "nat pool" Then
                    Exit Do
                End If
                attrlen = InStr(attrstr, "EOR")
                If attrlen = 1 Then
                    vdatainsert = Strings.Left(vdatainsert, Len(vdatainsert) - 1)
                    cmd = New OleDbCommand("insert into netdgm_devcoord(" & gdevcoord & ") values(" & vdatainsert & ")", con)
                    cmd.ExecuteNonQuery()
                    vdatainsert = ""
                    vsagain = 0
                Else
                    vx = configstr(attrstr, FIELD(vsagain))
                    vdatainsert = vdatainsert & vx & ","
                    vsagain = vsagain + 1
                End If
            Loop
            sr2.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the "&lt;bgp information&gt;" section of a lab file into the BGP device and address
    ''' tables, whose names come from bgpdevtbl and bgpiptbl set in assigndeftableto_variables, then
    ''' fills in next-hop addresses.
    ''' </summary>
    Private Sub bgptableinfo_fromfile(ByVal fname As String)

        Dim cmd As OleDbCommand
        Dim tblreader As OleDbDataReader
        Dim fieldstr As String
        Dim txtstr As String = ""
        Dim strdevnos As String = ""
        Dim FIELD() As String
        Dim i As Integer
        Dim vx As String
        Dim ref As String
        Dim vsagain As Integer
        Dim maxvar As Integer
        Dim attrstr As String
        Dim position As Integer

        If File.Exists(fname) = True Then

            Dim fs2 As FileStream
            fs2 = New FileStream(fname, FileMode.Open, FileAccess.Read)
            Dim sr2 As StreamReader
            sr2 = New StreamReader(fs2)
            'jump lines until bgp information is encountered
            Do While sr2.Peek <> -1
                attrstr = sr2.ReadLine
                attrstr = Trim(attrstr)
                If attrstr = "<bgp information>" Then
                    Exit Do
                End If
            Loop

            fieldstr = ""
            ref = ""
            ' Both BGP tables are emptied before reading, even when the section turns out to be
            ' empty.
            cmd = New OleDbCommand("DELETE * from " & bgpdevtbl, con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("DELETE * from " & bgpiptbl, con)
            cmd.ExecuteNonQuery()

            'this is to read the fields from the bgp ip table
            cmd = New OleDbCommand("select * from " & bgpiptbl, con)
            tblreader = cmd.ExecuteReader()
            tblreader.Read()
            'allocate fields equivalent to the number of fields in the table
            maxvar = tblreader.FieldCount - 1
            ReDim FIELD(maxvar)
            'fill in the fields for variables
            For i = 0 To maxvar
                fieldstr = fieldstr & tblreader.GetName(i) & ","
                FIELD(i) = tblreader.GetFieldType(i).ToString
            Next
            tblreader.Close()
            fieldstr = Strings.Left(fieldstr, Len(fieldstr) - 1) 'deleting last comma
            vsagain = 0

            'reading each line of the file
            Do While sr2.Peek <> -1

                attrstr = sr2.ReadLine
                attrstr = Trim(attrstr)

                'reading the add bgp configuration
                If attrstr = "<switchmacaddress>" And Trim(txtstr) <> "" Then
                    txtstr = Strings.Left(txtstr, Len(txtstr) - 1)
                    cmd = New OleDbCommand("insert into " & bgpiptbl & "(" & fieldstr & ") values(" & txtstr & ")", con)
                    cmd.ExecuteNonQuery()
                    txtstr = ""
                    vsagain = 0
                    Exit Do
                End If

                ' InStr results are never negative, so their bitwise Or is zero only when none of
                ' the device-name tags appears; any of them sends the line to the device-row
                ' branch below.
                position = InStr(attrstr, "<R") Or InStr(attrstr, "<PC") Or InStr(attrstr, "<SW") Or InStr(attrstr, "<WS") Or InStr(attrstr, "<2950")
                If position = 0 Then
                    ' Any other tag line starts a new device number: the pending address row, if
                    ' any, is inserted, and the digit after "<" becomes ref, e.g. "<3>" gives
                    ' strdevnos "3," and ref "3".
                    position = InStr(attrstr, "<")
                    If position > 0 Then
                        If Trim(txtstr) <> "" Then
                            txtstr = Strings.Left(txtstr, Len(txtstr) - 1)
                            cmd = New OleDbCommand("insert into " & bgpiptbl & "(" & fieldstr & ") values(" & txtstr & ")", con)
                            cmd.ExecuteNonQuery()
                            vsagain = 0
                            strdevnos = Mid(attrstr, 2, 1) & ","
                            ref = strdevnos
                            ref = Strings.Left(ref, Len(ref) - 1)
                            txtstr = ""
                        Else
                            strdevnos = Mid(attrstr, 2, 1) & ","
                            ref = strdevnos
                            ref = Strings.Left(ref, Len(ref) - 1)
                        End If

                    Else
                        ' Plain lines are address-table values in column order, comma-joined into
                        ' txtstr until the next tag line flushes them.
                        vx = configstr(attrstr, FIELD(vsagain))
                        txtstr = txtstr & vx & ","
                        vsagain = vsagain + 1
                    End If
                Else
                    ' The device-name line relies on ref from the number tag before it, so the
                    ' file must give the number tag first; the lookup checks whether that device
                    ' number already has a row.
                    cmd = New OleDbCommand("select * from " & bgpdevtbl & " where dev_no = " & ref & " ", con)
                    tblreader = cmd.ExecuteReader()
                    ' Cutting the first and last characters strips the angle brackets, e.g. "<R1>"
                    ' becomes "R1", and with strdevnos "3," the insert values become 3,'R1'.
                    attrstr = Strings.Left(attrstr, Len(attrstr) - 1)
                    attrstr = Strings.Right(attrstr, Len(attrstr) - 1)

                    strdevnos = strdevnos & "'" & attrstr & "'"
                    ' A device number is stored once; if a row for it already exists, nothing is
                    ' inserted and strdevnos is not reset.
                    If tblreader.HasRows = False Then
                        cmd = New OleDbCommand("INSERT INTO " & bgpdevtbl & " (dev_no,dev_name) VALUES (" & strdevnos & ")", con)
                        cmd.ExecuteNonQuery()
                        strdevnos = ""
                    End If
                    tblreader.Close()

                End If
            Loop

            sr2.Close()

        End If

        ' Runs whether or not the file was found, working on whatever the BGP tables hold at this
        ' point.
        procto_addnexthopdet()
    End Sub

    ''' <summary>
    ''' For each address row that names a next-hop device and interface, looks up that interface's
    ''' own address and mask and copies them into the row's next_hopip and next_hopmask.
    ''' </summary>
    Private Sub procto_addnexthopdet()
        Dim cmd As OleDbCommand, tblreader As OleDbDataReader
        Dim tblreader2 As OleDbDataReader
        Dim bgprefno As Integer
        Dim bgpintname, bgpnext_hopdev, bgpnext_hopint As String
        Dim bgpnext_hopip, bgpnext_hopmask As String

        ' The join puts the device table's columns first, so the ordinals used below count across
        ' both tables' columns, with 0 being dev_no.
        cmd = New OleDbCommand("SELECT * FROM " & bgpdevtbl & " INNER JOIN " & bgpiptbl & " ON [" & bgpdevtbl & "].[dev_no]=[" & bgpiptbl & "].[ref] ", con)
        tblreader = cmd.ExecuteReader()
        Do While tblreader.Read
            ' Rows where either ordinal 7 or ordinal 8 holds "UA" are skipped and keep their
            ' next-hop fields unchanged.
            If tblreader.Item(7) <> "UA" And tblreader.Item(8) <> "UA" Then

                'read dev_no, intname,next_hopdevname and next_hopint from the table.
                bgprefno = tblreader.Item(0)
                bgpintname = tblreader.Item(4)
                bgpnext_hopdev = tblreader.Item(7)
                bgpnext_hopint = tblreader.Item(8)

                ' The next hop is found by device name and interface name; with several matches
                ' only the first row returned is used.
                cmd = New OleDbCommand("SELECT [" & bgpiptbl & "].[ip_add],[" & bgpiptbl & "].[mask_add] FROM " & bgpdevtbl & " INNER JOIN " & bgpiptbl & " ON [" & bgpdevtbl & "].[dev_no]=[" & bgpiptbl & "].[ref] where [" & bgpdevtbl & "].[dev_name] = ? and [" & bgpiptbl & "].[int_name] = ? ", con)
                cmd.Parameters.AddWithValue("?", bgpnext_hopdev)
                cmd.Parameters.AddWithValue("?", bgpnext_hopint)
                tblreader2 = cmd.ExecuteReader()
                If tblreader2.HasRows = True Then
                    tblreader2.Read()
                    ' Null or empty address and mask are stored as "UA", the same marker the rows
                    ' use elsewhere.
                    bgpnext_hopip = IIf(IsDBNull(tblreader2.Item(0)) = True, "", tblreader2.Item(0))
                    bgpnext_hopmask = IIf(IsDBNull(tblreader2.Item(1)) = True, "", tblreader2.Item(1))
                    If bgpnext_hopip = "" Then
                        bgpnext_hopip = "UA"
                    End If
                    If bgpnext_hopmask = "" Then
                        bgpnext_hopmask = "UA"
                    End If
                    'now update the next_hopip and next_hopmask for the corresponding dev_no and int_name
                    cmd = New OleDbCommand("UPDATE " & bgpiptbl & " SET next_hopip  = ?,next_hopmask  = ? WHERE int_name = ? and ref = ?", con)
                    cmd.Parameters.AddWithValue("?", bgpnext_hopip)
                    cmd.Parameters.AddWithValue("?", bgpnext_hopmask)
                    cmd.Parameters.AddWithValue("?", bgpintname)
                    cmd.Parameters.AddWithValue("?", bgprefno)
                    cmd.ExecuteNonQuery()
                End If
                tblreader2.Close()
            End If
        Loop
        tblreader.Close()
    End Sub

    ''' <summary>
    ''' Creates the router variables table and copies every Config_Variable of config_template into
    ''' it; CREATE TABLE fails if the table already exists, so the DROP in delete_tableentries must
    ''' run between two calls.
    ''' </summary>
    Private Sub insertdatato_routervartable()
        Dim cmd As OleDbCommand, tblreader As OleDbDataReader
        Dim vstr As String
        cmd = New OleDbCommand("CREATE TABLE " & rvblestble & " (Config_Variable TEXT)", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("SELECT Config_Variable FROM config_template  ", con)
        tblreader = cmd.ExecuteReader()
        Do While tblreader.Read
            vstr = tblreader.Item(0)
            cmd = New OleDbCommand("INSERT INTO " & rvblestble & " (Config_Variable) VALUES (?)", con)
            cmd.Parameters.AddWithValue("?", vstr)
            cmd.ExecuteNonQuery()
        Loop
        tblreader.Close()
    End Sub

    Private Sub assigndeftableto_variables()
        ' These names are read by the SQL built elsewhere in the form, e.g. the BGP loader uses
        ' bgpdevtbl and bgpiptbl, so this has to run before those methods.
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
    ''' Empties the shared device, VLAN, MAC, port-security, interface, IP, DHCP and switch RIP
    ''' tables and drops the router variables table, which insertdatato_routervartable recreates.
    ''' </summary>
    Private Sub delete_tableentries()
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
        cmd = New OleDbCommand("delete * from IPV_Info", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from dhcp_info_tbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DROP TABLE " & rvblestble, con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' While a paged display is active, any key but Space ends it; otherwise the caret is only
    ''' moved to the end of the console text.
    ''' </summary>
    Private Sub condfor_moredisp_inkeydown(ByVal intkey As Integer)
        Dim vstr As String
        If moredisp = True And intkey <> Keys.Space Then
            moredisp = False
            txtconsole.SelectionStart = 0
            ' The selection covers all but the last ten characters of the console, so those
            ' characters are dropped and a fresh prompt line is appended in their place.
            txtconsole.SelectionLength = Len(txtconsole.Text) - 10

            vstr = txtconsole.SelectedText & vbCrLf & device & prompt
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = vstr
            ' ctrlz is set when the paged display ends this way, and SendKeys queues the End key
            ' so it is handled after this code returns.
            ctrlz = True
            SendKeys.Send("{END}")
        Else
            SendKeys.Send("{END}")
        End If
    End Sub

    ''' <summary>
    ''' Handles Up by checking the flags in this order; only the first flag that is set is acted on.
    ''' </summary>
    Private Sub condfor_moredisp_inkeydown_forupkey()
        ' downdisp and frontdisp are set just before the Down and front handlers send {UP}, so
        ' this branch swallows that synthetic key by clearing the flag.
        If downdisp = True Then
            downdisp = False
        ElseIf frontdisp = True Then
            frontdisp = False
        ElseIf helpdisp = True Then
            condfor_helpdisplay_inkeydown()
        ElseIf helpdisp1 = True Then
            condfor_helpdisplay1_inkeydown()
        ElseIf cont_help1 = True Then
            condfor_conthelp_inkeydown()
        ElseIf doconthlp = True Then
            condfor_doconthelp_inkeydown()
        ElseIf passdisplay = True Then
            condfor_passdisplay_inkeydown()
        ElseIf _helpDisplayed = True Then
            _helpDisplayed = False
            updisp = True
            SendKeys.Send("{DOWN}")
            SendKeys.Send("{END}")
        ElseIf outputdisp = True Then
            outputdisp = False
        Else
            othercondin_keydownevent_forupkey()
        End If


    End Sub

    ''' <summary>
    ''' Shows the previous command from history on a new prompt line, stepping PreviousHistoryIndex
    ''' back by one each time; once it falls below 1, only the bare prompt is shown.
    ''' </summary>
    Private Sub othercondin_keydownevent_forupkey()
        Dim vstr, mid_str As String
        Dim arrlen As Integer
        Dim arrstr() As String
        ' hisd is reset so that the next Down starts again from history entry 1.
        hisd = 1
        arrstr = Split(txtconsole.Text, vbCrLf)
        arrlen = UBound(arrstr)
        mid_str = arrstr(0)
        ' Keeps all lines but the last two; the text ends with a line break, so these are the
        ' current prompt line and the empty piece after it, e.g. "a", "R1>x", "" gives "a".
        For i = 1 To arrlen - 2
            mid_str = mid_str & vbCrLf & arrstr(i)
        Next

        If PreviousHistoryIndex >= 1 Then
            vstr = mid_str & vbCrLf & device & prompt & cmdhis(PreviousHistoryIndex)
            PreviousHistoryIndex = PreviousHistoryIndex - 1
        Else
            vstr = mid_str & vbCrLf & device & prompt
        End If
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = vstr & vbCrLf
        SendKeys.Send("{END}")
    End Sub

    ''' <summary>
    ''' Ends this display by replacing the last line break with "*", e.g. text "x" followed by a
    ''' line break becomes "x*" plus a line break.
    ''' </summary>
    Private Sub condfor_passdisplay_inkeydown()
        Dim vstr, midstr As String
        Dim arrstr() As String
        Dim i, lnno As Integer
        passdisplay = False
        arrstr = Split(txtconsole.Text, vbCrLf)
        lnno = UBound(arrstr)

        midstr = arrstr(0)
        ' Keeps every line except the empty piece after the final line break.
        For i = 1 To lnno - 1
            midstr = midstr & vbCrLf & arrstr(i)
        Next

        vstr = midstr & "*"
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = vstr & vbCrLf
        SendKeys.Send("{END}")
    End Sub

    ''' <summary>
    ''' Rebuilds the typed command from cmds(0) to cmds(cmdlevel) on a new prompt line prefixed with
    ''' "do ", e.g. cmds "show","ip" with cmdlevel 1 gives prompt plus "do show ip".
    ''' </summary>
    Private Sub condfor_doconthelp_inkeydown()
        Dim vstr, midstr As String
        Dim cmd_str As String
        Dim arrstr() As String
        Dim i, lnno As Integer
        doconthlp = False
        arrstr = Split(txtconsole.Text, vbCrLf)
        lnno = UBound(arrstr)

        midstr = arrstr(0)
        For i = 1 To lnno - 1
            midstr = midstr & vbCrLf & arrstr(i)
        Next

        ' _helpDisplayed makes the next Up key send a Down rather than walk history.
        _helpDisplayed = True
        cmd_str = cmds(0)
        For i = 1 To cmdlevel
            cmd_str = cmd_str & " " & cmds(i)
        Next
        ' A trailing space is restored when spacedisp was set, and the flag is cleared so it
        ' applies once.
        If spacedisp = True Then
            cmd_str = cmd_str & " "
            spacedisp = False
        End If
        outputdisp = False
        vstr = midstr & vbCrLf & device & prompt & "do" & " " & cmd_str
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = vstr & vbCrLf
        SendKeys.Send("{END}")
    End Sub


    ''' <summary>
    ''' Same rebuild as condfor_doconthelp_inkeydown but without the "do " prefix.
    ''' </summary>
    Private Sub condfor_conthelp_inkeydown()
        Dim vstr, midstr As String
        Dim cmd_str As String
        Dim arrstr() As String
        Dim i, lnno As Integer
        cont_help1 = False
        arrstr = Split(txtconsole.Text, vbCrLf)
        lnno = UBound(arrstr)

        midstr = arrstr(0)
        For i = 1 To lnno - 1
            midstr = midstr & vbCrLf & arrstr(i)
        Next

        _helpDisplayed = True
        cmd_str = cmds(0)
        For i = 1 To cmdlevel

            cmd_str = cmd_str & " " & cmds(i)

        Next
        If spacedisp = True Then
            cmd_str = cmd_str & " "
            spacedisp = False
        End If
        outputdisp = False
        ' The command is placed after device and prompt so editing continues on the typed command.
        vstr = midstr & vbCrLf & device & prompt & cmd_str
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        txtconsole.SelectedText = vstr & vbCrLf
        SendKeys.Send("{END}")

    End Sub

    ''' <summary>
    ''' Ends this help display with a new prompt ending in "do "; while a paged display is active no
    ''' prompt line is added.
    ''' </summary>
    Private Sub condfor_helpdisplay1_inkeydown()
        Dim vstr, mid_str As String
        helpdisp1 = False
        outputdisp = False
        Dim arrlen As Integer
        Dim arrstr() As String
        arrstr = Split(txtconsole.Text, vbCrLf)
        arrlen = UBound(arrstr)
        mid_str = arrstr(0)
        For i = 1 To arrlen - 1
            mid_str = mid_str & vbCrLf & arrstr(i)
        Next
        _helpDisplayed = True
        If moredisp = True Then
            vstr = mid_str
        Else
            vstr = mid_str & vbCrLf & device & prompt & "do" & " "
        End If
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)

        txtconsole.SelectedText = vstr & vbCrLf
        SendKeys.Send("{END}")
    End Sub

    ''' <summary>
    ''' Same as condfor_helpdisplay1_inkeydown but the new prompt has no "do " prefix.
    ''' </summary>
    Private Sub condfor_helpdisplay_inkeydown()
        Dim vstr, mid_str As String
        helpdisp = False
        outputdisp = False
        Dim arrlen As Integer
        Dim arrstr() As String
        arrstr = Split(txtconsole.Text, vbCrLf)
        arrlen = UBound(arrstr)
        mid_str = arrstr(0)
        For i = 1 To arrlen - 1
            mid_str = mid_str & vbCrLf & arrstr(i)
        Next
        _helpDisplayed = True
        If moredisp = True Then
            vstr = mid_str
        Else
            vstr = mid_str & vbCrLf & device & prompt
        End If
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)

        txtconsole.SelectedText = vstr & vbCrLf
        SendKeys.Send("{END}")
    End Sub


    ''' <summary>
    ''' While a paged display is active, any key but Space ends it and queues a Backspace; otherwise
    ''' frontdisp marks the queued {UP} so the Up handler ignores it.
    ''' </summary>
    Private Sub condfor_moredisp_inkeydown_frontkey(ByVal intkey As Integer)
        Dim vstr As String
        If moredisp = True And intkey <> Keys.Space Then
            moredisp = False
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text) - 10

            vstr = txtconsole.SelectedText & vbCrLf & device & prompt
            txtconsole.SelectionStart = 0
            txtconsole.SelectionLength = Len(txtconsole.Text)
            txtconsole.SelectedText = vstr
            ctrlz = True
            SendKeys.Send("{BACKSPACE}")
        Else
            frontdisp = True
            SendKeys.Send("{UP}")
            SendKeys.Send("{END}")
        End If

    End Sub

    ''' <summary>
    ''' Down shows the next history entry from hisd upward; when updisp is set, the key came from
    ''' the Up handler and is only consumed.
    ''' </summary>
    Private Sub condfor_moredisp_inkeydown_downkey(ByVal intkey As Integer)
        Dim vstr, vstr2, mid_str As String
        Dim arrlen As Integer
        Dim arrstr() As String
        If updisp = True Then
            updisp = False
        Else
            ' A paged display is ended as in the other handlers, with no queued keys.
            If moredisp = True And intkey <> Keys.Space Then
                moredisp = False
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text) - 10

                vstr2 = txtconsole.SelectedText & vbCrLf & device & prompt
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = vstr2
                ctrlz = True
                Exit Sub
            Else
                ' With more than one history entry, PreviousHistoryIndex is pointed at the last
                ' entry, so a following Up starts from the newest command.
                If HistoryIndex > 1 Then
                    PreviousHistoryIndex = UBound(cmdhis)
                End If
                arrstr = Split(txtconsole.Text, vbCrLf)
                arrlen = UBound(arrstr)
                mid_str = arrstr(0)
                For i = 1 To arrlen - 2
                    mid_str = mid_str & vbCrLf & arrstr(i)
                Next

                If HistoryIndex > 1 Then
                    ' hisd rises by one per Down until it passes the last entry, after which only
                    ' the bare prompt is shown.
                    If hisd <= UBound(cmdhis) Then
                        vstr = mid_str & vbCrLf & device & prompt & cmdhis(hisd)
                        hisd = hisd + 1
                    Else
                        vstr = mid_str & vbCrLf & device & prompt
                    End If
                Else
                    vstr = mid_str & vbCrLf & device & prompt
                End If
                txtconsole.SelectionStart = 0
                txtconsole.SelectionLength = Len(txtconsole.Text)
                txtconsole.SelectedText = vstr & vbCrLf

                ' The queued {UP} is consumed by the Up handler because downdisp is set.
                downdisp = True
                SendKeys.Send("{UP}")
                SendKeys.Send("{END}")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces the whole console text with the start message and sets the flags that mark the
    ''' start state; prompt1 becomes the device name followed by "&gt;".
    ''' </summary>
    Private Sub condforinitmes()
        txtconsole.SelectionStart = 0
        txtconsole.SelectionLength = Len(txtconsole.Text)
        ' SendKeys only queues the End key, so the caret moves after the text below has been
        ' replaced.
        SendKeys.Send("{END}")

        txtconsole.SelectedText = "Press " & Chr(34) & "Enter" & Chr(34) & " to start"
        initmessage = False
        exitdisp = True
        startpmt = True
        prompt1 = device & ">"

    End Sub
End Class
