' Loads and saves one device's DHCP server settings in dhcpserver_tbl, keyed by the hostname in
' deviceused. On load, each stored dotted address is split into a row of four octet boxes. OK
' joins each row back into a dotted address, or "UA" when incomplete, then updates the device's
' row if one exists and inserts it otherwise. Cancel and a user close clear the shared
' blncheckforms flag. The first server-address box accepts only digits and moves to the next box
' on the Right arrow.
Partial Public Class DhcpServerForm
    Inherits System.Windows.Forms.Form

    Private Sub txtservipadd1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtservipadd1.KeyDown

        ' Only the first octet box of the server address has this hop; the other boxes rely on Tab
        ' or the mouse.
        If e.KeyCode = Keys.Right Then

            txtservipadd2.Focus()

        End If

    End Sub

    Private Sub txtservipadd1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtservipadd1.KeyPress

        ' Control characters such as Backspace still pass, so the digit filter does not block
        ' editing.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then

            e.Handled = True

        Else

        End If

    End Sub

    ''' <summary>
    ''' Shows the device's dhcpserver_tbl row: the server's address, mask and gateway (columns 0
    ''' to 2), the scope's start, end, mask and gateway (3 to 6) and its two DNS servers (7, 8).
    ''' </summary>
    Private Sub DhcpServerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        mycmd = New OleDbCommand("select * from dhcpserver_tbl where hostname=? ", con)
        ' Concatenating with "" turns a Nothing hostname into an empty string, so the parameter is
        ' never null.
        mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
        myreader = mycmd.ExecuteReader
        ' With no row for the device, every box keeps the text it already had.
        If myreader.HasRows Then
            myreader.Read()
            ' Columns are read by position, so this order must match the table's column order.
            showaddress(myreader(0), txtservipadd1, txtservipadd2, txtservipadd3, txtservipadd4)
            showaddress(myreader(1), txtservsubmask1, txtservsubmask2, txtservsubmask3, txtservsubmask4)
            showaddress(myreader(2), txtserdefgate1, txtserdefgate2, txtserdefgate3, txtserdefgate4)
            showaddress(myreader(3), txtstartipadd1, txtstartipadd2, txtstartipadd3, txtstartipadd4)
            showaddress(myreader(4), txtendipadd1, txtendipadd2, txtendipadd3, txtendipadd4)
            showaddress(myreader(5), txtsubmask1, txtsubmask2, txtsubmask3, txtsubmask4)
            showaddress(myreader(6), txtdefgate1, txtdefgate2, txtdefgate3, txtdefgate4)
            showaddress(myreader(7), txtdns1add1, txtdns1add2, txtdns1add3, txtdns1add4)
            showaddress(myreader(8), txtdns2add1, txtdns2add2, txtdns2add3, txtdns2add4)
        End If
        myreader.Close()
    End Sub

    ''' <summary>
    ''' A stored "UA" splits into one part and leaves the boxes empty.
    ''' </summary>
    Private Sub showaddress(ByVal address As String, ByVal box1 As TextBox, ByVal box2 As TextBox, ByVal box3 As TextBox, ByVal box4 As TextBox)
        Dim tokens() As String = Split(address, ".")
        If UBound(tokens) > 0 Then
            box1.Text = tokens(0)
            box2.Text = tokens(1)
            box3.Text = tokens(2)
            box4.Text = tokens(3)
        End If
    End Sub

    ''' <summary>
    ''' All four octets make the dotted address; otherwise "UA" is stored, as in the access point.
    ''' </summary>
    Private Function dottedaddress(ByVal box1 As TextBox, ByVal box2 As TextBox, ByVal box3 As TextBox, ByVal box4 As TextBox) As String
        ' For example, boxes 10, 0, 0 and an empty fourth give "UA" rather than a partial address.
        If box1.Text <> "" And box2.Text <> "" And box3.Text <> "" And box4.Text <> "" Then
            Return box1.Text & "." & box2.Text & "." & box3.Text & "." & box4.Text
        End If
        Return "UA"
    End Function

    ''' <summary>
    ''' Updates the device's row or inserts one. The update and the insert take the nine addresses
    ''' in column order, then the hostname.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        ' The nine addresses are built in the same order as the columns in both the update and the
        ' insert below.
        Dim addresses() As String = {dottedaddress(txtservipadd1, txtservipadd2, txtservipadd3, txtservipadd4),
            dottedaddress(txtservsubmask1, txtservsubmask2, txtservsubmask3, txtservsubmask4),
            dottedaddress(txtserdefgate1, txtserdefgate2, txtserdefgate3, txtserdefgate4),
            dottedaddress(txtstartipadd1, txtstartipadd2, txtstartipadd3, txtstartipadd4),
            dottedaddress(txtendipadd1, txtendipadd2, txtendipadd3, txtendipadd4),
            dottedaddress(txtsubmask1, txtsubmask2, txtsubmask3, txtsubmask4),
            dottedaddress(txtdefgate1, txtdefgate2, txtdefgate3, txtdefgate4),
            dottedaddress(txtdns1add1, txtdns1add2, txtdns1add3, txtdns1add4),
            dottedaddress(txtdns2add1, txtdns2add2, txtdns2add3, txtdns2add4)}
        mycmd = New OleDbCommand("select * from dhcpserver_tbl where hostname=? ", con)
        mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
        myreader = mycmd.ExecuteReader
        If myreader.HasRows Then
            mycmd = New OleDbCommand("update dhcpserver_tbl set servipadd=?,servsubmask=?,servdefgateway=?,startipadd=?,endipadd=?,subnetmask=?,defgateway=?,dns1add=?,dns2add=? where hostname=? ", con)
        Else
            mycmd = New OleDbCommand("insert into dhcpserver_tbl(servipadd,servsubmask,servdefgateway,startipadd,endipadd,subnetmask,defgateway,dns1add,dns2add,hostname) values (?,?,?,?,?,?,?,?,?,?)", con)
        End If
        ' The reader is closed before ExecuteNonQuery because an OleDb connection cannot run
        ' another command while a reader is open on it.
        myreader.Close()
        ' OleDb binds parameters by position, not name, so the nine same-named parameters fill the
        ' ? marks in order. The hostname comes last to match the where clause or the final insert
        ' column.
        For Each address As String In addresses
            mycmd.Parameters.AddWithValue("@address", address)
        Next
        mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
        mycmd.ExecuteNonQuery()
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        blncheckforms = False
        Me.Close()
    End Sub

    Private Sub DhcpServerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user-initiated close clears the flag; other close reasons leave it set.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                blncheckforms = False
        End Select
    End Sub

End Class
