''' <summary>
''' The IPv4 properties of the chosen PC (deviceused): an address obtained automatically (DHCP)
''' or a fixed address with its mask, kept in the device's pcipv4prop row ("UA" = none yet);
''' for a Wireless PC also the SSID, security and key of its pcwirelessconf row.
''' </summary>
Public Class frmipv4properties
    Inherits System.Windows.Forms.Form
    Friend WithEvents rdoauto As New RadioButton With {.Text = "Obtain an IP address automatically", .AutoSize = True}
    Friend WithEvents rdofixed As New RadioButton With {.Text = "Use the following IP address:", .AutoSize = True}
    Friend txtipadd As New TextBox
    Friend txtsubmask As New TextBox
    ''' <summary>
    ''' The two radio buttons share one parent panel, so checking one unchecks the other. Only
    ''' rdoauto has a CheckedChanged handler, and it covers both switches.
    ''' </summary>
    Friend tblwireless As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Visible = False}
    Friend txtssid As New TextBox
    Friend cmbsecurity As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend txtkey As New TextBox
    Friend WithEvents butsave As New Button With {.Text = "Save"}
    Friend WithEvents butcancel As New Button With {.Text = "Cancel"}

    Public Sub New()
        ' The two-column table fills row by row. Each column span of 2 gives a control a whole
        ' row, and Save and Cancel share the last row.
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(10)}
        tbl.Controls.Add(rdoauto)
        tbl.SetColumnSpan(rdoauto, 2)
        tbl.Controls.Add(rdofixed)
        tbl.SetColumnSpan(rdofixed, 2)
        addrow(tbl, "IP address:", txtipadd)
        addrow(tbl, "Subnet mask:", txtsubmask)
        cmbsecurity.Items.AddRange(New Object() {"Disabled", "WEP", "WPA2 - PSK"})
        addrow(tblwireless, "SSID:", txtssid)
        addrow(tblwireless, "Security:", cmbsecurity)
        addrow(tblwireless, "Key:", txtkey)
        tbl.Controls.Add(tblwireless)
        tbl.SetColumnSpan(tblwireless, 2)
        tbl.Controls.Add(butsave)
        tbl.Controls.Add(butcancel)
        Controls.Add(tbl)
        Text = "IPv4 Properties"
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ' Enter triggers Save and Esc triggers Cancel.
        AcceptButton = butsave
        CancelButton = butcancel
    End Sub

    ''' <summary>
    ''' Each call fills one table row, with the caption in the first column and the control in the
    ''' second.
    ''' </summary>
    Private Sub addrow(ByVal tbl As TableLayoutPanel, ByVal caption As String, ByVal ctl As Control)
        tbl.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left})
        ctl.Width = 150
        tbl.Controls.Add(ctl)
    End Sub

    Private Sub frmipv4properties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "IPv4 Properties - " & deviceused
        ' Checked first so a device without a pcipv4prop row shows the automatic choice. Setting
        ' it fires rdoauto_CheckedChanged, which disables and empties the boxes.
        rdoauto.Checked = True
        Dim cmd As New OleDbCommand("select ipautomatic, ipadd, submask from pcipv4prop where hostname = ?", con)
        cmd.Parameters.AddWithValue("?", deviceused & "")
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        If dr.Read() Then
            ' Checking rdofixed unchecks rdoauto, so the handler enables the boxes without
            ' clearing them. The boxes are filled only after this line, because checking rdoauto
            ' afterwards would wipe them.
            rdofixed.Checked = Not dr(0)
            txtipadd.Text = notua(dr(1) & "")
            txtsubmask.Text = notua(dr(2) & "")
        End If
        dr.Close()
        cmd = New OleDbCommand("select Dev_cat from device where Device_Name = ?", con)
        cmd.Parameters.AddWithValue("?", deviceused & "")
        dr = cmd.ExecuteReader()
        ' AndAlso skips dr(0) when the device has no row, so the panel simply stays hidden.
        tblwireless.Visible = dr.Read() AndAlso dr(0) = "Wireless PC"
        dr.Close()
        If tblwireless.Visible Then
            cmd = New OleDbCommand("select ssid, security, seckey from pcwirelessconf where hostname = ?", con)
            cmd.Parameters.AddWithValue("?", deviceused & "")
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                txtssid.Text = dr(0) & ""
                cmbsecurity.Text = dr(1) & ""
                txtkey.Text = dr(2) & ""
            End If
            dr.Close()
        End If
    End Sub

    Private Function notua(ByVal value As String) As String
        ' Turns the stored "UA" placeholder into an empty box. butsave_Click maps an empty box
        ' back to "UA".
        Return IIf(value = "UA", "", value)
    End Function

    ''' <summary>
    ''' An automatic address is obtained again (by the PC's ipconfig), so the boxes are emptied.
    ''' </summary>
    Private Sub rdoauto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoauto.CheckedChanged
        ' Runs when rdoauto is checked or unchecked, so the boxes are editable only while rdofixed
        ' is checked.
        txtipadd.Enabled = rdofixed.Checked
        txtsubmask.Enabled = rdofixed.Checked
        If rdoauto.Checked Then
            txtipadd.Text = ""
            txtsubmask.Text = ""
        End If
    End Sub

    Private Sub butsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsave.Click
        ' hostname is placed last because saverow uses the last column as the key. ipautomatic
        ' stores whether rdoauto is checked.
        saverow("pcipv4prop", New String() {"ipautomatic", "ipadd", "submask", "hostname"}, _
                New Object() {rdoauto.Checked, IIf(txtipadd.Text = "", "UA", txtipadd.Text), IIf(txtsubmask.Text = "", "UA", txtsubmask.Text), deviceused})
        If tblwireless.Visible Then
            saverow("pcwirelessconf", New String() {"ssid", "security", "seckey", "hostname"}, New Object() {txtssid.Text, cmbsecurity.Text, txtkey.Text, deviceused})
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Updates the device's row of the table (the last column is the key), or adds it.
    ''' </summary>
    Private Sub saverow(ByVal table As String, ByVal cols() As String, ByVal vals() As Object)
        ' For the keys {"ssid","security","seckey","hostname"}, the Join of the first three plus "
        ' = ? where hostname = ?" gives "set ssid = ?, security = ?, seckey = ? where hostname =
        ' ?". OLE DB placeholders are positional, so vals in their given order fit, with the key
        ' last.
        Dim cmd As New OleDbCommand("update " & table & " set " & String.Join(" = ?, ", cols, 0, cols.Length - 1) & " = ? where " & cols(cols.Length - 1) & " = ?", con)
        For Each v In vals
            cmd.Parameters.AddWithValue("?", v)
        Next
        ' ExecuteNonQuery returns the affected row count, so 0 means the device has no row yet.
        If cmd.ExecuteNonQuery() = 0 Then
            ' With 4 columns, Space(3) becomes ", ?, ?, ?", giving "values (?, ?, ?, ?)". The
            ' insert lists the columns in vals order, and the new command needs its own
            ' parameters.
            cmd = New OleDbCommand("insert into " & table & " (" & String.Join(",", cols) & ") values (?" & Replace(Space(cols.Length - 1), " ", ", ?") & ")", con)
            For Each v In vals
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing, so Load's values are discarded.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmipv4properties_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, whether the form was saved or cancelled.
        blncheckforms = False
    End Sub
End Class
