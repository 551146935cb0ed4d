Partial Class frmaccesspoint
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtdns1i4 As System.Windows.Forms.TextBox
    Friend WithEvents txtdns1i3 As System.Windows.Forms.TextBox
End Class
