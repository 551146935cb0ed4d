Imports System.IO

''' <summary>
''' Loading a lab (.exp) or a saved configuration (.con), the device list, the diagram and the
''' PC's IPv4 dialog.
''' </summary>
<Collection("database")>
Public Class LabLoadTests
    ' The tables of the access point and DHCP screens (another issue's), as the loaders fill them.
    Private Shared ReadOnly ApTables() As String = {
        "pcipv4prop (hostname TEXT, ipadd TEXT, macaddr TEXT, ipautomatic YESNO, submask TEXT)",
        "pcwirelessconf (hostname TEXT, wirelessmode TEXT, ssid TEXT, channel TEXT, security TEXT, seckey TEXT)",
        "dhcpserver_tbl (servipadd TEXT, servsubmask TEXT, servdefgateway TEXT, startipadd TEXT, endipadd TEXT, subnetmask TEXT, defgateway TEXT, dns1add TEXT, dns2add TEXT, hostname TEXT)",
        "dhcp_userlogin (username TEXT, passwd TEXT)",
        "accpoint_setup_autoconfdhcp (localip_add TEXT, local_subnetmask TEXT, dhcp_startadd TEXT, max_dhcpusers INT, client_leasetime INT, staticdns1 TEXT, staticdns2 TEXT, hostname TEXT, interfacetype TEXT, dhcpmacadd TEXT, router_macadd TEXT, router_name TEXT, host_name TEXT, domain_name TEXT, userstatus YESNO)",
        "accpoint_setup_staticip (localip_add TEXT, local_subnetmask TEXT, def_gateway TEXT, dhcp_startadd TEXT, max_dhcpusers INT, client_leasetime INT, staticdns1 TEXT, staticdns2 TEXT, hostname TEXT, interfacetype TEXT, dhcpmacadd TEXT, router_macadd TEXT, router_name TEXT, host_name TEXT, domain_name TEXT, userstatus YESNO)",
        "accpoint_wireless (wireless_conf TEXT, wireless_netmode TEXT, wireless_netname TEXT, wireless_channel TEXT, wireless_broadcast TEXT, wireless_secmode TEXT, wireless_macfilter TEXT, hostname TEXT, wireless_secpass TEXT, qid INT, userstatus YESNO)",
        "accpoint_macfilter (devname TEXT, clientmacaddr TEXT, permit YESNO, deny YESNO, qid INT, userstatus YESNO)"}

    Public Sub New()
        If con IsNot Nothing Then con.Close()
        For Each f In {"", "-wal", "-shm"}
            File.Delete(App_path() & "/CCST-Networking.mdb" & f)
        Next
        con = New System.Data.OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb")
        con.Open()
        For Each t In ApTables
            Sql("CREATE TABLE IF NOT EXISTS " & t)
        Next
        While Application.OpenForms.Count > 0
            Application.OpenForms(0).Dispose()
        End While
        blncheckforms = False
    End Sub

    ' The first value of the first row (Nothing when there is none).
    Private Shared Function Sql(q As String) As Object
        Dim cmd As New System.Data.OleDb.OleDbCommand(q, con)
        Dim dr = cmd.ExecuteReader()
        Dim r As Object = Nothing
        If dr.Read() Then r = dr(0)
        dr.Close()
        Return r
    End Function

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
        Assert.Equal(6, CInt(Sql("select count(*) from netdgm_devcoord where CtlType='Panel'")))
        f.Close()
    End Sub
End Class
