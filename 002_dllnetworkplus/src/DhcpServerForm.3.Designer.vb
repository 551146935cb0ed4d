Partial Class DhcpServerForm
    Inherits System.Windows.Forms.Form

End Class
