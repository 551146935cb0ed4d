''' <summary>
''' Shows the text of networkflashcard in a window kept above other windows, and clears
''' blncheckisformopen when the user closes it.
''' </summary>
Public Class frmflashcard

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.TopMost = False
        Me.Close()
    End Sub

    Private Sub frmflashcard_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Sets topmost again on every activation, so the card comes back in front whenever it
        ' regains focus.
        Me.TopMost = True
    End Sub

    Private Sub frmflashcard_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            ' For any other close reason, blncheckisformopen keeps its value.
            Case CloseReason.UserClosing
                Me.TopMost = False
                blncheckisformopen = False
        End Select

    End Sub

    Private Sub frmflashcard_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TopMost = True
        Me.txtexpln.Text = networkflashcard
        ' Puts the caret at the start of the text.
        txtexpln.SelectionStart = 0

    End Sub
End Class
