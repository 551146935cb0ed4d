' The answer sections read back from a saved configuration and the writers of its sections.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the accpointwireless section: every trimmed line after the first line that trims to
    ''' "accpointwireless", up to but not including a line "dhcpserverparameters" or the end of the
    ''' file. A missing file or a missing start marker gives an empty string. The file is reopened
    ''' and scanned from the start on each call.
    ''' </summary>
    Private Function accpointwirelessfromfile1(ByVal fname As String, ByVal strtmpans As String) As String
        Dim ans1 As String = ""
        Dim ans As String = ""

        If System.IO.File.Exists(fname) = True Then
            ' Open file.
            Dim fileStream As New FileStream(fname, FileMode.Open, FileAccess.Read)

            ' Read file using StreamReader. This reads file line by line.
            Dim streamReader As New StreamReader(fileStream)
            ' This first pass only positions the reader, and it consumes the marker line itself,
            ' so the marker never becomes part of the result. If the marker is absent, this loop
            ' reads to the end and the collecting loop below never runs.
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                ' The match is on the whole trimmed line. Spaces around the marker are ignored,
                ' but a line with any other text beside the marker does not start the section.
                If ans1 = "accpointwireless" Then
                    Exit While
                End If
            End While
            ' Lines are appended with no space or newline between them, so lines "a b" and "c"
            ' become "a bc". The end marker opens the DHCP server section, so that section must
            ' follow this one for the scan to stop early; otherwise the text runs to the end of
            ' the file.
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "dhcpserverparameters" Then
                    Exit While
                End If
                ans = ans & ans1
            End While
            ' Close objects for file accessibility.
            streamReader.Close()
        End If
        ans = Trim(ans)
        accpointwirelessfromfile1 = ans
    End Function
    ''' <summary>
    ''' Collects the dhcpserverparameters section the same way, ending at a line "dhcpuserlogin". It
    ''' then cuts the joined text just after the last occurrence of "Server".
    ''' </summary>
    Private Function dhcpserverparametersfromfile1(ByVal fname As String, ByVal strtmpans As String) As String
        Dim ans1 As String = ""
        Dim ans As String = ""
        Dim cnt As Integer

        If System.IO.File.Exists(fname) = True Then
            ' Open file.
            Dim fileStream As New FileStream(fname, FileMode.Open, FileAccess.Read)


            Dim streamReader As New StreamReader(fileStream)
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "dhcpserverparameters" Then
                    Exit While
                End If
            End While
            ' The joined lines carry no separators, so the cut below works on one continuous
            ' string and not on line boundaries.
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "dhcpuserlogin" Then
                    Exit While
                End If
                ans = ans & ans1
            End While
            ' Close objects for file accessibility.
            streamReader.Close()
        End If
        ans = Trim(ans)

        ' InStrRev gives the 1-based start of the last case-sensitive "Server", and adding 5 moves
        ' to its final "r", so Mid keeps everything through that word. For "abcServerxyz" the
        ' match starts at 4, cnt becomes 9 and the result is "abcServer". With no match InStrRev
        ' returns 0, so cnt is 5 and only the first five characters are kept; an empty section
        ' stays empty.
        cnt = InStrRev(ans, "Server", , CompareMethod.Binary)
        cnt = cnt + 5
        ans = Mid(ans, 1, cnt)

        dhcpserverparametersfromfile1 = ans
    End Function


    '---------------------------------------------------------------->
    Private Function accpointautoconfdhcpfromfile1(ByVal fname As String, ByVal strtmpans As String) As String
        ' Returns at most the first 24 characters of the accpointautoconfdhcp section, which runs
        ' up to a line "accpointstaticip". Lines are trimmed and joined without separators, as in
        ' the other section readers.
        Dim ans1 As String = ""
        Dim ans As String = ""

        If System.IO.File.Exists(fname) = True Then
            ' Open file.
            Dim fileStream As New FileStream(fname, FileMode.Open, FileAccess.Read)

            ' Read file using StreamReader. This reads file line by line.
            Dim streamReader As New StreamReader(fileStream)
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "accpointautoconfdhcp" Then
                    Exit While
                End If
            End While
            ' The end marker here is the start marker read by accpointstaticipfromfile1, so the
            ' two sections sit back to back in the file.
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "accpointstaticip" Then
                    Exit While
                End If
                ans = ans & ans1
            End While
            ' Close objects for file accessibility.
            streamReader.Close()
        End If
        ans = Trim(ans)
        ' Strings.Left returns the whole string when it is shorter than 24 characters, so short or
        ' empty sections pass through unchanged. Longer text is cut at character 24, even in the
        ' middle of a value.
        ans = Strings.Left(ans, 24)
        accpointautoconfdhcpfromfile1 = ans
    End Function
    ''' <summary>
    ''' Reads the accpointstaticip section, ending at the line that opens the accpointwireless
    ''' section, and cuts it to 24 characters like the automatic-configuration reader.
    ''' </summary>
    Private Function accpointstaticipfromfile1(ByVal fname As String, ByVal strtmpans As String) As String
        Dim ans1 As String = ""
        Dim ans As String = ""

        If System.IO.File.Exists(fname) = True Then
            ' Open file.
            Dim fileStream As New FileStream(fname, FileMode.Open, FileAccess.Read)

            ' Read file using StreamReader. This reads file line by line.
            Dim streamReader As New StreamReader(fileStream)
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "accpointstaticip" Then
                    Exit While
                End If
            End While
            ' If the accpointwireless marker never appears after this section, every remaining
            ' line of the file is appended before the 24-character cut.
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "accpointwireless" Then
                    Exit While
                End If
                ans = ans & ans1
            End While
            ' Close objects for file accessibility.
            streamReader.Close()
        End If
        ans = Trim(ans)
        ans = Strings.Left(ans, 24)
        accpointstaticipfromfile1 = ans
    End Function
    ''' <summary>
    ''' Reads the pcipv4wirelessprop section, ending at the line that opens accpointautoconfdhcp,
    ''' with no length cut. Together, the end markers of these readers form one expected order:
    ''' pcipv4wirelessprop, accpointautoconfdhcp, accpointstaticip, accpointwireless,
    ''' dhcpserverparameters, then dhcpuserlogin.
    ''' </summary>
    Private Function pcipv4wirelesspropfromfile1(ByVal fname As String, ByVal strtmpans As String) As String
        Dim ans1 As String = ""
        Dim ans As String = ""

        If System.IO.File.Exists(fname) = True Then
            ' Open file.
            Dim fileStream As New FileStream(fname, FileMode.Open, FileAccess.Read)

            ' Read file using StreamReader. This reads file line by line.
            Dim streamReader As New StreamReader(fileStream)
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "pcipv4wirelessprop" Then
                    Exit While
                End If
            End While
            While streamReader.Peek <> -1
                ans1 = streamReader.ReadLine
                ans1 = Trim(ans1)
                If ans1 = "accpointautoconfdhcp" Then
                    Exit While
                End If
                ans = ans & ans1
            End While
            ' Close objects for file accessibility.
            streamReader.Close()
        End If
        ans = Trim(ans)
        pcipv4wirelesspropfromfile1 = ans
    End Function


    ''' <summary>
    ''' Writes one block per selected column of the table named by rvblestble. Each block is a line
    ''' "&lt;value&gt;", where the value comes from the second column of the device row whose
    ''' Device_Name equals the column name. Next comes a line "[column name]", then one "key:value"
    ''' line per table row, where the key is the row's first column. The caller supplies the open
    ''' writer and connection, and this method never closes the writer.
    ''' </summary>
    Private Sub save_deviceinfotofile(ByVal sw As System.IO.StreamWriter)
        Dim cnt, cnt2 As Integer
        Dim cmd, cmd2 As OleDbCommand
        Dim dr, dr2 As OleDbDataReader
        Dim devnameinr, tmpans As String
        Dim strtmpans As String = ""

        ' cnt is the table's column count and bounds both column loops below.
        cnt = functo_retfieldcntfrom_routervariablestable()
        cnt2 = 1

        ' For the table "routervariables" every column after the first gets a block; for any other
        ' table only columns 2, 4, 6 and so on do.
        If rvblestble = "routervariables" Then
          ' Column 0 holds the row keys written on the left of each line, so the loop starts at 1.
          For cnt2 = 1 To cnt - 1

            cmd = New OleDbCommand("select * from " & rvblestble & "", con)
            dr = cmd.ExecuteReader

            ' The column name comes from the reader's schema. The row read here serves only to
            ' position the reader, which is why the table is queried again before the values are
            ' written.
            dr.Read()
            devnameinr = dr.GetName(cnt2)

            ' The lookup is parameterised, so the column name is passed as data. When no device
            ' row matches, strtmpans keeps its earlier value: the line written below repeats the
            ' previous block's value, or is "<>" for the first block.
            cmd2 = New OleDbCommand("select * from device where Device_Name = ? ", con)
            cmd2.Parameters.AddWithValue("@Device_Name", devnameinr)
            dr2 = cmd2.ExecuteReader()
            If dr2.HasRows Then
                dr2.Read()
                strtmpans = dr2(1)


            End If
            dr2.Close()


            tmpans = "<" & strtmpans & ">"
            sw.WriteLine(tmpans)


            tmpans = "[" & dr.GetName(cnt2) & "]"
            sw.WriteLine(tmpans)
            ' Closing and re-running the query restarts the row scan, so the first row, already
            ' consumed by the Read above, is included in the key:value lines.
            dr.Close()


            cmd = New OleDbCommand("select * from " & rvblestble & "", con)
            dr = cmd.ExecuteReader

            While dr.Read
                ' For example, for a row whose first column is "hostname" and whose current column
                ' holds "R1", the line is "hostname:R1".
                tmpans = dr.Item(0) & ":" & dr.Item(cnt2)
                sw.WriteLine(tmpans)
            End While
            dr.Close()

          Next
        Else
          ' For other tables the columns advance in steps of two from 2, so with cnt = 7 the
          ' blocks are for columns 2, 4 and 6, and columns 1, 3 and 5 get no block.
          For cnt2 = 2 To cnt Step 2

            cmd = New OleDbCommand("select * from " & rvblestble & "", con)
            dr = cmd.ExecuteReader

            dr.Read()
            ' From here the steps match the routervariables branch, only with the stepped column
            ' index.
            devnameinr = dr.GetName(cnt2)

            cmd2 = New OleDbCommand("select * from device where Device_Name = ? ", con)
            cmd2.Parameters.AddWithValue("@Device_Name", devnameinr)
            dr2 = cmd2.ExecuteReader()
            If dr2.HasRows Then
                dr2.Read()
                strtmpans = dr2(1)


            End If
            dr2.Close()


            tmpans = "<" & strtmpans & ">"
            sw.WriteLine(tmpans)


            tmpans = "[" & dr.GetName(cnt2) & "]"
            sw.WriteLine(tmpans)
            dr.Close()


            cmd = New OleDbCommand("select * from " & rvblestble & "", con)
            dr = cmd.ExecuteReader

            While dr.Read
                tmpans = dr.Item(0) & ":" & dr.Item(cnt2)
                sw.WriteLine(tmpans)
            End While
            dr.Close()

          Next
        End If
    End Sub

    ''' <summary>
    ''' Opens a reader over the whole rvblestble table and returns its column count. FieldCount
    ''' reflects the query's columns, so the result does not depend on how many rows the table
    ''' holds.
    ''' </summary>
    Private Function functo_retfieldcntfrom_routervariablestable() As Integer
        Dim cmd As OleDbCommand = New OleDbCommand("select * from " & rvblestble & "", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim cnt As Integer

        dr.Read()
        cnt = dr.FieldCount
        dr.Close()
        functo_retfieldcntfrom_routervariablestable = cnt
    End Function

    ''' <summary>
    ''' Writes the single line "netpath:" followed by the stored path, with the prefix and path on
    ''' the same line.
    ''' </summary>
    Private Sub save_netdgmpath(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String
        tmpans = "netpath:" & ndgmpath

        sw.WriteLine(tmpans)
    End Sub

    ''' <summary>
    ''' Writes the routing section: a "&lt;routing information&gt;" header, then for each joined
    ''' device-interface row the first two columns wrapped in angle brackets and every further
    ''' column on its own line. No terminator follows a record, so its length is set only by the
    ''' joined column count. With 12 columns, each record takes 2 bracketed lines and 10 plain ones.
    ''' </summary>
    Private Sub Saveriprouting_tblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<routing information>"
        sw.WriteLine(tmpans)

        ' SELECT * over the join puts the columns of rdevtble ahead of those of riptbl, so dr(0)
        ' and dr(1) are device columns. The inner join drops devices with no riptbl row
        ' referencing their dev_no. Ordering by rip_index fixes the record order in the file.
        cmd = New OleDbCommand("SELECT * FROM " & rdevtble & " INNER JOIN " & riptbl & " ON [" & rdevtble & "].[dev_no]=[" & riptbl & "].[ref] order by [" & riptbl & "].[rip_index] ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            ' The column count is the same for every row of this query; it is read per row only to
            ' bound the loop.
            cnt = dr.FieldCount
            cnt2 = 0


            tmpans = dr(0)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)


            tmpans = dr(1)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)


            ' NULL and empty fields are both written as an empty line, so every record keeps the
            ' same number of lines whatever its contents.
            For cnt2 = 2 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next

        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Writes the OSPF section in the same layout as the routing section, but from an explicit
    ''' column list rather than SELECT *. Each record is therefore exactly 27 lines: dev_no and
    ''' dev_name in angle brackets, then the 25 listed osiptbl columns in the order given here,
    ''' whatever the physical column order of the tables.
    ''' </summary>
    Private Sub saveospfrouting_tblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<ospf information>"
        sw.WriteLine(tmpans)

        ' Adding, removing or reordering a column in this list shifts every later line of each
        ' record. Only devices with at least one osiptbl row whose ref equals their dev_no appear,
        ' and records follow osip_index.
        cmd = New OleDbCommand("select [" & osdevtble & "].[dev_no],[" & osdevtble & "].[dev_name],[" & osiptbl & "].[nw_protocol],[" & osiptbl & "].[nwnum],[" & osiptbl & "].[int_name],[" & osiptbl & "].[ip],[" & osiptbl & "].[mask],[" & osiptbl & "].[next_hop_devname],[" & osiptbl & "].[next_hop_intname],[" & osiptbl & "].[next_hopip],[" & osiptbl & "].[next_hopmask],[" & osiptbl & "].[metric],[" & osiptbl & "].[int_status], [" & osiptbl & "].[ref],[" & osiptbl & "].[l2_isdn],[" & osiptbl & "].[l2_frame],[" & osiptbl & "].[osip_index],[" & osiptbl & "].[int_area_num],[" & osiptbl & "].[int_area_type],[" & osiptbl & "].[con_to_backbone],[" & osiptbl & "].[nxt_int_area_num],[" & osiptbl & "].[nxt_int_area_type],[" & osiptbl & "].[nxt_con_to_backbone],[" & osiptbl & "].[nat_outside_int],[" & osiptbl & "].[in_acl_num],[" & osiptbl & "].[out_acl_num],[" & osiptbl & "].[nat_inside_int] from " & osdevtble & " inner join " & osiptbl & " on [" & osdevtble & "].[dev_no] = [" & osiptbl & "].[ref] order by [" & osiptbl & "].[osip_index] ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0

            tmpans = dr(0)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)

            tmpans = dr(1)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)

            ' Empty and NULL values become blank lines here too, keeping the 27-line record
            ' length.
            For cnt2 = 2 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next

        Loop
        dr.Close()

    End Sub

    ''' <summary>
    ''' Uses the routing-section layout for the join of eidevtble and eiiptbl, ordered by
    ''' eiip_index. Record length is the joined column count, with no terminator, and only devices
    ''' with matching eiiptbl rows are written.
    ''' </summary>
    Private Sub save_eigrproutingtblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<eigrp information>"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM " & eidevtble & " INNER JOIN " & eiiptbl & " ON [" & eidevtble & "].[dev_no]=[" & eiiptbl & "].[ref] order by [" & eiiptbl & "].[eiip_index] ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0

            ' The two device columns are bracketed. This marks where a record starts, since
            ' nothing else separates consecutive records.
            tmpans = dr(0)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)

            tmpans = dr(1)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)

            For cnt2 = 2 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next

        Loop
        dr.Close()

    End Sub

    ''' <summary>
    ''' Writes the "&lt;description&gt;" header and then the description text as it is. Any line
    ''' breaks inside the text add further lines after the header.
    ''' </summary>
    Private Sub save_networkdescription(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        tmpans = "<description>"
        sw.WriteLine(tmpans)
        tmpans = net_des
        sw.WriteLine(tmpans)

    End Sub

    ''' <summary>
    ''' Writes every row of vlan_info, one column value per line in the table's column order, with
    ''' NULL or empty values as blank lines and a line "EOR" after each row. Unlike the joined
    ''' routing sections, rows are closed by that terminator and no columns are bracketed. An empty
    ''' table produces only the header line.
    ''' </summary>
    Private Sub save_vlaninfotofile(ByVal sw As System.IO.StreamWriter)
        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<vlan information>"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM  vlan_info ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            ' Starting at column 0 includes every column, so a row of n columns takes n + 1 lines
            ' with the terminator: for 4 columns, 4 value lines and then "EOR".
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Dumps mac_addr in the same EOR-terminated layout under the "&lt;mac information&gt;" header.
    ''' </summary>
    Private Sub save_macaddtofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<mac information>"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM  mac_addr ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                ' The IsDBNull test runs first, and AndAlso skips the CStr conversion for NULL
                ' fields.
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub

    ''' <summary>
    ''' Dumps port_security in the EOR-terminated layout under the "&lt;port security&gt;" header.
    ''' </summary>
    Private Sub save_portsecuritytblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<port security>"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM  port_security ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Dumps the table named by frmaptble under a bare "framemap" header without angle brackets, in
    ''' the EOR-terminated layout.
    ''' </summary>
    Private Sub save_frame_maptblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer
        tmpans = "framemap"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM  " & frmaptble & " ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)

                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Dumps int_device under the header "intdevice", one value per line and "EOR" after each row.
    ''' </summary>
    Private Sub save_int_deviceinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "intdevice"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM  int_device ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Dumps int_det under the header "intdet", in the same layout as the other single-table
    ''' writers.
    ''' </summary>
    Private Sub save_intdetinfotofile(ByVal sw As System.IO.StreamWriter)


        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "intdet"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM  int_det ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Writes every row of the osdevtble table under the "virtual link" header, each row ending
    ''' with "EOR". The OSPF section uses an inner join, but this dump also includes devices that
    ''' have no osiptbl rows.
    ''' </summary>
    Private Sub save_virtuallinktofile(ByVal sw As System.IO.StreamWriter)


        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "virtual link"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM   " & osdevtble & " ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Dumps the table named by tbl_nat_dev under the header "nat device", one value per line and
    ''' "EOR" after each row.
    ''' </summary>
    Private Sub save_NATdevtblinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "nat device"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM " & tbl_nat_dev & " ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Dumps the table named by tbl_nat_inout under the header "nat mapping", in the EOR-terminated
    ''' layout.
    ''' </summary>
    Private Sub save_NATmaptblinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "nat mapping"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM " & tbl_nat_inout & " ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Dumps access_list under the header "Access list". The header contains a space and capital
    ''' letters, unlike most other section names.
    ''' </summary>
    Private Sub save_accesslisttblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "Access list"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM access_list", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Dumps Ext_Aclist under the header "Extended Access list" in the EOR-terminated layout.
    ''' </summary>
    Private Sub save_extaccesslisttblinfo(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "Extended Access list"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM Ext_Aclist", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Dumps the ARP table under the header "MAC-Address Information". This header differs from the
    ''' "&lt;mac information&gt;" header that save_macaddtofile writes for mac_addr.
    ''' </summary>
    Private Sub save_arptbl_macaddtofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "MAC-Address Information"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("select * from ARP", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Dumps IPV_Info under the header "IPV6-Information", one value per line with "EOR" after each
    ''' row.
    ''' </summary>
    Private Sub save_ipv6tblinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "IPV6-Information"
        sw.WriteLine(tmpans)


        cmd = New OleDbCommand("select * from IPV_Info", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Dumps dhcp_info_tbl under the header "DHCP-Information" in the EOR-terminated layout.
    ''' </summary>
    Private Sub save_dhcptblinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "DHCP-Information"
        sw.WriteLine(tmpans)


        cmd = New OleDbCommand("select * from dhcp_info_tbl", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' Writes the BGP section in the routing-section layout from the join of bgpdevtbl and
    ''' bgpiptbl, with no per-record terminator. Rows are ordered by ref, which equals the device's
    ''' dev_no through the join condition, so all rows of one device are adjacent. The query leaves
    ''' their order within a device unspecified.
    ''' </summary>
    Private Sub save_bgptblinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "<bgp information>"
        sw.WriteLine(tmpans)

        cmd = New OleDbCommand("SELECT * FROM " & bgpdevtbl & " INNER JOIN " & bgpiptbl & " ON [" & bgpdevtbl & "].[dev_no]=[" & bgpiptbl & "].[ref] order by [" & bgpiptbl & "].[ref] ", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0


            tmpans = dr(0)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)


            tmpans = dr(1)
            tmpans = "<" & tmpans & ">"
            sw.WriteLine(tmpans)


            ' As in the other joined sections, blank lines stand in for NULL or empty values, so
            ' the record length stays constant.
            For cnt2 = 2 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next

        Loop
        dr.Close()

    End Sub
    ''' <summary>
    ''' Dumps bgp_negtbl under the header "BGPneg-Information", closing each row with "EOR" like the
    ''' other single-table writers.
    ''' </summary>
    Private Sub save_bgpnegtblinfotofile(ByVal sw As System.IO.StreamWriter)

        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt As Integer
        Dim cnt2 As Integer

        tmpans = "BGPneg-Information"
        sw.WriteLine(tmpans)


        cmd = New OleDbCommand("select * from bgp_negtbl", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read
            cnt = dr.FieldCount
            cnt2 = 0
            For cnt2 = 0 To cnt - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) AndAlso CStr(dr(cnt2)) <> "" Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub

End Class
