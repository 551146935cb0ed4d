' Placeholders of the lab-loading issue (issue 6): each is written there.
Partial Public Class frmroutsim
    Private Function configstr(ByVal value As String, ByVal fieldType As String) As String
        Throw New NotImplementedException("issue 6")
    End Function
    Private Sub DHCPinfo_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub ExtAclistfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub IPv6info_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub acclist_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointautoconfdhcp_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointautoconfdhcpfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointmacfilter_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointmacfilterfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointstaticip_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointstaticipfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointwirelessconf_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub accpointwirelessfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub devconntype_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub devcoordinates_fromconfigfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub devcoordinates_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub deviceconntype_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub dhcpserverparameters_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub dhcpserverparametersfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub dhcpserveruserloginfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub dhcpuserlogin_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub eigrpasnum_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub fetch_netdesfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub framemap_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub intdet_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub intdev_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub mac_add_from_fileforrouter(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub macadd_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub nat_device_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub natmap_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub natpool_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub net_des_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub openfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub pcipv4prop_fomfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub pcipv4propfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub pcipv4wirelessprop_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub pcipv4wirelesspropfromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub port_security_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub routeredistinfo_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub subint_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub switchmacaddr_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub vlanadd_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub vlink_fromfile(ByVal fname As String)
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub delcolumn()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub fetchthedevusedandind()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub updateintstatefor_pc()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub populate_arptable()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub rempcswitchfrom_inttbl()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub fetchdatafrom_ethiplisttable()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub add_sw_riplist()
        Throw New NotImplementedException("issue 6")
    End Sub
    Private Sub ip_router_populate_new(ByVal ip As String, ByVal mask As String)
        Throw New NotImplementedException("issue 6")
    End Sub
End Class
