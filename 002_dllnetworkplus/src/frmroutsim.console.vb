' Placeholders of the console issue (issue 7): each is written there.
Partial Public Class frmroutsim
    Private Sub helpdisplay1()
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub anglebrac_checkin_seclevel()
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub checkthe_commandforhelp_infifthlevel()
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub L2isdn_check()
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub L2frame_check()
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub helpdisplay2(ByVal cmdstr As String)
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub commandcomplete(ByVal cmdstr As String)
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Sub proctolist_availablecmds1(ByVal cmdstr As String)
        Throw New NotImplementedException("issue 7")
    End Sub
    Private Function Trim_spaces(ByVal s As String) As String
        Throw New NotImplementedException("issue 7")
    End Function
    Private Function syntaxtblecheck(ByVal pattern As String, ByVal token As String) As Boolean
        Throw New NotImplementedException("issue 7")
    End Function
End Class
