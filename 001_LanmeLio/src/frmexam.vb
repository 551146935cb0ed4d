''' <summary>
''' The exam screen, not part of this code: the saved-results screen disposes its default instance.
''' </summary>
Public Class frmexam
    Inherits System.Windows.Forms.Form
End Class
