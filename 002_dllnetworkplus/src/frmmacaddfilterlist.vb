' Edits the client MAC filter list for the device named in deviceused, kept in accpoint_macfilter
' through the shared connection con. Load builds ten text boxes in Panel1 and fills them with that
' device's stored addresses, and a key filter limits what can be typed. Saving rewrites every row
' for the device from the boxes, flagging each row as permit or deny from wmacpdeny. A user close
' clears the shared flags blncheckforms and blncheckisformopen.
Imports System.Data.OleDb

Public Class frmmacaddfilterlist
    Dim txtmac() As TextBox

    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        Dim blnallow As Boolean
        Dim blndeny As Boolean
        Dim strmac1 As String = ""
        Dim comm As OleDbCommand

        ' Both flags stay False unless wmacpdeny is "p" or "d", and every row saved gets the same
        ' pair.
        If wmacpdeny = "p" Then
            blnallow = True
        ElseIf wmacpdeny = "d" Then
            blndeny = True
        End If
        ' The device's earlier list is replaced, not added to.
        comm = New OleDbCommand("delete from accpoint_macfilter where devname=?", con)
        comm.Parameters.AddWithValue("@devname", deviceused)
        comm.ExecuteNonQuery()
        ' Load leaves one empty slot at the end of txtmac, so UBound is 10 and this loop covers
        ' boxes 0 to 9.
        For i = 0 To UBound(txtmac) - 1
            ' Empty boxes are stored as "NA", so each save writes ten rows.
            strmac1 = IIf(txtmac(i).Text = "", "NA", txtmac(i).Text)
            comm = New OleDbCommand("insert into accpoint_macfilter(devname,clientmacaddr,permit,deny) values(?,?,?,?)", con)
            comm.Parameters.AddWithValue("@devname", deviceused)
            comm.Parameters.AddWithValue("@clientmacaddr", strmac1)
            comm.Parameters.AddWithValue("@permit", blnallow)
            comm.Parameters.AddWithValue("@deny", blndeny)
            comm.ExecuteNonQuery()
        Next

        Me.Close()
    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        blncheckforms = False
        Me.Close()
    End Sub

    Private Sub frmmacaddfilterlist_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            blncheckforms = False
            blncheckisformopen = False
        End If
    End Sub

    Private Sub frmmacaddfilterlist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReDim txtmac(0)
        For i = 0 To 9
            txtmac(i) = New TextBox
            txtmac(i).Name = "txtmac" & i + 1
            txtmac(i).Visible = True
            txtmac(i).Size = New Size(150, 40)
            txtmac(i).Tag = i
            If i = 0 Then
                txtmac(i).Left = 93
                txtmac(i).Top = 167
            Else
                txtmac(i).Left = 93
                ' Each box sits 10 pixels below the one before it, starting from top 167.
                txtmac(i).Top = txtmac(i - 1).Top + txtmac(i - 1).Height + 10
            End If
            txtmac(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            Me.Panel1.Controls.Add(txtmac(i))
            ' The array grows by one slot after each box, ending with eleven slots whose last
            ' holds no box.
            ReDim Preserve txtmac(UBound(txtmac) + 1)

            AddHandler txtmac(i).KeyPress, AddressOf txtmac_KeyPress
        Next
        ' The device's saved addresses fill the boxes in order; the "NA" fillers stay empty.
        Dim comm As New OleDbCommand("select clientmacaddr from accpoint_macfilter where devname=? and clientmacaddr<>'NA'", con)
        comm.Parameters.AddWithValue("@devname", deviceused)
        Dim myreader As OleDbDataReader = comm.ExecuteReader
        Dim n As Integer = 0
        While myreader.Read
            txtmac(n).Text = myreader.Item(0)
            n = n + 1
        End While
        myreader.Close()

    End Sub

    Private Sub txtmac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim strvalids As String = "abcdefABCDEF0123456789:" & ControlChars.Back & "."
        ' Only hex digits, colon, dot and backspace get through; any other key is marked handled,
        ' so it is not entered.
        If strvalids.Contains(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub
End Class
