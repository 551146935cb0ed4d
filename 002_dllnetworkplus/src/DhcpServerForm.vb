Partial Public Class DhcpServerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This first server-address box hands off to the second box, so the octets can be typed
    ''' left to right without the mouse.
    ''' </summary>
    Private Sub txtservipadd1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtservipadd1.KeyDown

        ' Focus moves whenever Right is pressed, wherever the caret sits in this box.
        If e.KeyCode = Keys.Right Then

            txtservipadd2.Focus()

        End If

    End Sub

    Private Sub txtservipadd1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtservipadd1.KeyPress

        ' Char.IsControl lets Backspace and other control characters through, so a digit can
        ' still be deleted. Every other non-digit key is rejected here.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then

            ' Marking the key handled stops the character from ever reaching the box's text.
            e.Handled = True

        Else

        End If

    End Sub

End Class
