' The window's own buttons: Save & Exit, Reset, Cancel & Exit and Show Answer, and the writers of
' the .con sections that the saved-configuration loaders read and frmroutsim.sections.vb does not write.
Partial Public Class frmroutsim

    ''' <summary>
    ''' Writes Simures\&lt;lab&gt;.con (the lab's own base name, so that the diagram is found again
    ''' when the file is reopened), checks the answer of question gcurqid and closes. Refused, as
    ''' the window's closing is, while a dialog is open.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        Dim labpath As String
        Dim sw As StreamWriter
        Dim cmd1 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim qkind As String = ""

        If blncheckforms = True Or blncheckisformopen = True Or blnrevcoransopen = True Then
            checktopmostofforms()
            MsgBox("Please close all the opened forms before exiting the main window", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        labpath = extract_labname()
        Directory.CreateDirectory(App_path() & "\Simures")
        sw = New StreamWriter(App_path() & "\Simures\" & labpath & ".con")
        save_deviceinfotofile(sw)
        save_netdgmpath(sw)
        Saveriprouting_tblinfo(sw)
        saveospfrouting_tblinfo(sw)
        save_eigrproutingtblinfo(sw)
        save_networkdescription(sw)
        save_vlaninfotofile(sw)
        save_macaddtofile(sw)
        save_portsecuritytblinfo(sw)
        save_frame_maptblinfo(sw)
        save_int_deviceinfotofile(sw)
        save_intdetinfotofile(sw)
        save_virtuallinktofile(sw)
        save_NATdevtblinfotofile(sw)
        save_NATmaptblinfotofile(sw)
        save_accesslisttblinfo(sw)
        save_extaccesslisttblinfo(sw)
        save_arptbl_macaddtofile(sw)
        save_ipv6tblinfotofile(sw)
        save_dhcptblinfotofile(sw)
        save_bgptblinfotofile(sw)
        save_bgpnegtblinfotofile(sw)
        save_tblrecordstofile(sw, "redistribution", "redist_tbl")
        save_tblrecordstofile(sw, "device coordinates", "devicenames")
        save_tblrecordstofile(sw, "eigrp as number", "eigrp_asnum")
        save_tblrecordstofile(sw, "connection type", "dev_conntype")
        ' The coordinates end at "nat pool" (fetchdevcoordfromconffile_savetotable), and the
        ' sections from pcipv4prop on keep the order in which the answer checks' readers end them.
        save_tblrecordstofile(sw, "image_coordinates", "netdgm_devcoord")
        save_tblrecordstofile(sw, "nat pool", "nat_pool")
        save_tblrecordstofile(sw, "pcipv4prop", "pcipv4prop")
        save_tblrecordstofile(sw, "pcipv4wirelessprop", "pcwirelessconf")
        save_tblrecordstofile(sw, "accpointautoconfdhcp", "accpoint_setup_autoconfdhcp")
        save_tblrecordstofile(sw, "accpointstaticip", "accpoint_setup_staticip")
        save_tblrecordstofile(sw, "accpointwireless", "accpoint_wireless")
        save_tblrecordstofile(sw, "dhcpserverparameters", "dhcpserver_tbl")
        save_tblrecordstofile(sw, "dhcpuserlogin", "dhcp_userlogin")
        save_tblrecordstofile(sw, "accpointmacfilter", "accpoint_macfilter")
        sw.Close()

        ' Column 7 names the device check of a simulator1 question; any other question is checked
        ' against the saved file, which update_todatabase names for readfromfile_simulator2ques.
        cmd1 = New OleDbCommand("select * from simulator1qus where qid=?", con)
        cmd1.Parameters.AddWithValue("?", gcurqid)
        dr1 = cmd1.ExecuteReader()
        If dr1.HasRows = True Then
            dr1.Read()
            qkind = dr1(7)
        End If
        dr1.Close()
        If qkind = "accwireless" Or qkind = "accstaticip" Or qkind = "pcwireless" Or qkind = "dhcpserver" Then
            save_userans(labpath)
        Else
            update_todatabase(labpath)
            readfromfile_simulator2ques()
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' The lab is loaded again and the console starts again at its banner, as when the window opens.
    ''' </summary>
    Private Sub butreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreset.Click
        prompt = ":"
        prompt1 = device & ":"
        txtconsole.Clear()
        txtconsole.SelectionStart = 0
        txtconsole.SelectedText = Space(10) & "CLI Interface" & vbCrLf & vbCrLf & Space(10) & _
                                  "Press " & Chr(34) & "Enter" & Chr(34) & " to start"
        txtconsole.Focus()
        startpmt = True
        set_truefalse_variables()
        loadlab_click()
        filldevin_combobox()
    End Sub

    ''' <summary>
    ''' Closes without saving; the window's closing refuses while a dialog is open.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One answer window at a time; the button comes back when it closes (frmroutsim_Activated).
    ''' </summary>
    Private Sub butshowans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowans.Click
        If blnrevcoransopen = False Then
            blnrevcoransopen = True
            Dim frmcorans As New frmshowcorans
            frmcorans.Show()
            butshowans.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A section of the table's rows as the table dumps of frmroutsim.sections.vb write them: the header,
    ''' then per row one line per column (a blank line for an empty value) and a line "EOR".
    ''' </summary>
    Private Sub save_tblrecordstofile(ByVal sw As StreamWriter, ByVal header As String, ByVal tblname As String)
        Dim tmpans As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cnt2 As Integer

        sw.WriteLine(header)
        cmd = New OleDbCommand("SELECT * FROM " & tblname, con)
        dr = cmd.ExecuteReader()
        Do While dr.Read
            For cnt2 = 0 To dr.FieldCount - 1
                tmpans = ""
                If Not IsDBNull(dr(cnt2)) Then
                    tmpans = dr(cnt2)
                End If
                sw.WriteLine(tmpans)
            Next
            sw.WriteLine("EOR")
        Loop
        dr.Close()
    End Sub
End Class
