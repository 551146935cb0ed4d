' Placeholders of the command-interpreter issue (issue 8): each is written there.
Partial Public Class frmroutsim
    Private Sub commandcheck1()
        Throw New NotImplementedException("issue 8")
    End Sub
    Private Function proctodisp_ipconfigall() As String
        Throw New NotImplementedException("issue 8")
    End Function
    Private Function proctodisp_ipconfigrelease() As String
        Throw New NotImplementedException("issue 8")
    End Function
    Private Function proctodisp_ipconfigrenew() As String
        Throw New NotImplementedException("issue 8")
    End Function
    Private Function proctodisp_pcarpdet() As String
        Throw New NotImplementedException("issue 8")
    End Function
    Private Function proctodisp_netstatdet() As String
        Throw New NotImplementedException("issue 8")
    End Function
End Class
