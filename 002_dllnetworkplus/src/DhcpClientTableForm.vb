' Shows the DHCP server address and a grid of automatically addressed clients for the device named
' in deviceused, reading both through the shared OleDb connection con. Load fills the address
' label first and then calls disp_dhcptable to build the grid.
Imports System.Data.OleDb
Public Class DhcpClientTableForm

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmdhcpclienttable_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Only a close that the user starts clears the flag; any other close reason leaves
                ' it unchanged.
                blncheckisformopen = False
        End Select
    End Sub

    Private Sub frmdhcpclienttable_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        mycmd = New OleDbCommand("select localip_add,hostname from accpoint_setup_autoconfdhcp where hostname=? ", con)
        ' Appending an empty string turns a Nothing deviceused into "", so the parameter always
        ' has a value.
        mycmd.Parameters.AddWithValue("@hostname", deviceused & "")
        myreader = mycmd.ExecuteReader
        If myreader.HasRows Then
            ' Only the first matching row is used; with no match, the label keeps its current
            ' text.
            myreader.Read()
            DhcpServerAddressLabel.Text = myreader.Item(0)
        End If
        myreader.Close()
        disp_dhcptable()
    End Sub

    Private Sub disp_dhcptable()
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim i As Integer = 0
        ' Clearing first keeps i equal to the index of each newly added row, so three matching PCs
        ' fill rows 0, 1 and 2.
        ClientTableGrid.Rows.Clear()
        ' Rows whose address is "UA" are left out, and ipautomatic=yes keeps only PCs set to get
        ' their address automatically.
        mycmd = New OleDbCommand("select hostname,ipadd,macaddr from pcipv4prop where ipadd<>'UA' and ipautomatic=yes", con)
        myreader = mycmd.ExecuteReader
        If myreader.HasRows Then
            While myreader.Read
                ClientTableGrid.Rows.Add()
                ClientTableGrid.Rows.Item(i).Cells(0).Value = myreader.Item(0)
                ClientTableGrid.Rows.Item(i).Cells(1).Value = myreader.Item(1)
                ClientTableGrid.Rows.Item(i).Cells(2).Value = myreader.Item(2)
                ClientTableGrid.Rows.Item(i).Cells(3).Value = "-"
                ClientTableGrid.Rows.Item(i).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
                i = i + 1
            End While
        End If
        myreader.Close()
    End Sub
End Class
