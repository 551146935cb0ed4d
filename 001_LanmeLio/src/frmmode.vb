''' <summary>
''' The mode screen, not part of this code: the saved-results screen activates it on close.
''' </summary>
Public Class frmmode
    Inherits System.Windows.Forms.Form
End Class
