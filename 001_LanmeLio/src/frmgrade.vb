''' <summary>
''' The grade screen: fetch_prevexamreport fills its scores and result.
''' </summary>
Public Class frmgrade
    Inherits System.Windows.Forms.Form
    Public mintMaxScore, mintPassScore, mintScoreObt, mintPerObt As Integer
    Friend WithEvents lblresult As New Label
End Class
