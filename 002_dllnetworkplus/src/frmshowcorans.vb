''' <summary>
''' The expected answer of question gcurqid (simulator1qus column 3), on top as the flash card is.
''' </summary>
Public Class frmshowcorans

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.TopMost = False
        Me.Close()
    End Sub

    Private Sub frmshowcorans_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.TopMost = True
    End Sub

    Private Sub frmshowcorans_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.TopMost = False
        ' The router simulator gives its Show Answer button back once this flag is clear.
        blnrevcoransopen = False
    End Sub

    Private Sub frmshowcorans_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim cmd1 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Me.TopMost = True
        cmd1 = New OleDbCommand("select * from simulator1qus where qid=?", con)
        cmd1.Parameters.AddWithValue("?", gcurqid)
        dr1 = cmd1.ExecuteReader()
        If dr1.HasRows = True Then
            dr1.Read()
            txtcorans.Text = dr1(3)
        End If
        dr1.Close()
        txtcorans.SelectionStart = 0
    End Sub
End Class
