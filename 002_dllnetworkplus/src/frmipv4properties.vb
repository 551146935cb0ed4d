' Placeholder of the lab-loading issue (issue 6): the PC's IPv4 properties dialog.
Public Class frmipv4properties
    Inherits System.Windows.Forms.Form
End Class
