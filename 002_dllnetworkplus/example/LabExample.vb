''' <summary>
''' Hosts the router simulator as the exam screen does: opens the database beside the program,
''' sets the caller's values and shows the lab lab1.exp. With the name of a saved configuration
''' in Simures as argument (e.g. lab1.con), shows that user's result instead. With the argument
''' dhcpclients, opens the DHCP client table of the access point AP1 on the database as it is.
''' </summary>
Module LabExample
    Sub Main(ByVal args() As String)
        con = New System.Data.OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb")
        con.Open()
        If args.Length > 0 AndAlso args(0) = "dhcpclients" Then
            deviceused = "AP1"
            blncheckisformopen = True
            Application.Run(New DhcpClientTableForm)
            con.Close()
            Return
        End If
        expfilepath = "lab1.exp"
        If args.Length > 0 Then
            expfilepath = args(0)
            gblnuserres = True
            gblnuserres1 = True
        End If
        gintfontsize = 10
        gcurqid = 1
        gblnusercorans = True
        networkinst = "The laptop cannot join the wireless network. Give the access point the network name (SSID) office, " & _
                      "and connect the laptop to it. Choose a device in the list or on the diagram to configure it."
        networkflashcard = "An access point joins wireless clients to the wired network. A client joins it by using the same SSID " & _
                           "and the same security mode and key."
        Application.Run(New frmroutsim)
        con.Close()
    End Sub
End Module
