''' <summary>
''' The grade screen: on load, with a saved result open, fetch_prevexamreport fills its scores and
''' result, which it shows.
''' </summary>
Public Class frmgrade
    Inherits System.Windows.Forms.Form
    Public mintMaxScore, mintPassScore, mintScoreObt, mintPerObt As Integer
    Friend WithEvents lblresult As New Label With {.Location = New Point(20, 100), .AutoSize = True}
    Friend WithEvents lblscores As New Label With {.Location = New Point(20, 20), .Size = New Size(250, 70)}

    Private Sub frmgrade_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Grade"
        If gblnResOpen Then fetch_prevexamreport(savedfile)
        lblscores.Text = "Score: " & mintScoreObt & vbCrLf & "Passing score: " & mintPassScore & vbCrLf & "Maximum score: " & mintMaxScore & vbCrLf & "Percentage: " & mintPerObt
        Controls.AddRange({lblscores, lblresult})
    End Sub
End Class
