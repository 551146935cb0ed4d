''' <summary>
''' The mode screen, not part of this code: the saved-results screen shows it on close.
''' </summary>
Public Class frmmode
    Inherits System.Windows.Forms.Form
End Class
