<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DhcpServerForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpservdefgateway As System.Windows.Forms.GroupBox
    Friend WithEvents txtserdefgate4 As System.Windows.Forms.TextBox
    Friend WithEvents txtserdefgate1 As System.Windows.Forms.TextBox
    Friend WithEvents lblserdefgate3 As System.Windows.Forms.Label
    Friend WithEvents lblserdefgate1 As System.Windows.Forms.Label
    Friend WithEvents txtserdefgate3 As System.Windows.Forms.TextBox
    Friend WithEvents txtserdefgate2 As System.Windows.Forms.TextBox
    Friend WithEvents lblserdefgate2 As System.Windows.Forms.Label
    Friend WithEvents grpservsubnetmask As System.Windows.Forms.GroupBox
    Friend WithEvents txtservsubmask4 As System.Windows.Forms.TextBox
    Friend WithEvents txtservsubmask1 As System.Windows.Forms.TextBox
    Friend WithEvents lblservsubmask3 As System.Windows.Forms.Label
    Friend WithEvents lblservsubmask1 As System.Windows.Forms.Label
    Friend WithEvents txtservsubmask3 As System.Windows.Forms.TextBox
    Friend WithEvents txtservsubmask2 As System.Windows.Forms.TextBox
    Friend WithEvents lblservsubmask2 As System.Windows.Forms.Label
    Friend WithEvents grpservipadd As System.Windows.Forms.GroupBox
    Friend WithEvents txtservipadd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtservipadd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblservipadd3 As System.Windows.Forms.Label
    Friend WithEvents lblservipadd1 As System.Windows.Forms.Label
    Friend WithEvents txtservipadd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtservipadd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblservipadd2 As System.Windows.Forms.Label
    Friend WithEvents lbldefgateway As System.Windows.Forms.Label
    Friend WithEvents lblsubnetmask As System.Windows.Forms.Label
    Friend WithEvents lblserveripadd As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grpdns2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtdns2add4 As System.Windows.Forms.TextBox
    Friend WithEvents txtdns2add1 As System.Windows.Forms.TextBox
    Friend WithEvents lbldns2add3 As System.Windows.Forms.Label
    Friend WithEvents lbldns2add1 As System.Windows.Forms.Label
    Friend WithEvents txtdns2add3 As System.Windows.Forms.TextBox
    Friend WithEvents txtdns2add2 As System.Windows.Forms.TextBox
    Friend WithEvents lbldns2add2 As System.Windows.Forms.Label
    Friend WithEvents grpdns1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtdns1add4 As System.Windows.Forms.TextBox
    Friend WithEvents txtdns1add1 As System.Windows.Forms.TextBox
    Friend WithEvents lbldns1add3 As System.Windows.Forms.Label
    Friend WithEvents lbldns1add1 As System.Windows.Forms.Label
    Friend WithEvents txtdns1add3 As System.Windows.Forms.TextBox
    Friend WithEvents txtdns1add2 As System.Windows.Forms.TextBox
    Friend WithEvents lbldns1add2 As System.Windows.Forms.Label
    Friend WithEvents grpdefgateway As System.Windows.Forms.GroupBox
    Friend WithEvents txtdefgate4 As System.Windows.Forms.TextBox
    Friend WithEvents txtdefgate1 As System.Windows.Forms.TextBox
    Friend WithEvents lbldefgate3 As System.Windows.Forms.Label
    Friend WithEvents lbldefgate1 As System.Windows.Forms.Label
    Friend WithEvents txtdefgate3 As System.Windows.Forms.TextBox
    Friend WithEvents txtdefgate2 As System.Windows.Forms.TextBox
    Friend WithEvents lbldefgate2 As System.Windows.Forms.Label
    Friend WithEvents grpsubnetmask As System.Windows.Forms.GroupBox
    Friend WithEvents txtsubmask4 As System.Windows.Forms.TextBox
    Friend WithEvents txtsubmask1 As System.Windows.Forms.TextBox
    Friend WithEvents lblsubmask3 As System.Windows.Forms.Label
    Friend WithEvents lblsubmask1 As System.Windows.Forms.Label
    Friend WithEvents txtsubmask3 As System.Windows.Forms.TextBox
    Friend WithEvents txtsubmask2 As System.Windows.Forms.TextBox
    Friend WithEvents lblsubmask2 As System.Windows.Forms.Label
    Friend WithEvents grpendipadd As System.Windows.Forms.GroupBox
    Friend WithEvents txtendipadd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtendipadd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblendipadd3 As System.Windows.Forms.Label
    Friend WithEvents lblendipadd1 As System.Windows.Forms.Label
    Friend WithEvents txtendipadd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtendipadd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblendipadd2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpstartipadd As System.Windows.Forms.GroupBox
    Friend WithEvents txtstartipadd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtstartipadd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblstartadd3 As System.Windows.Forms.Label
    Friend WithEvents lblstartadd1 As System.Windows.Forms.Label
    Friend WithEvents txtstartipadd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtstartipadd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblstartadd2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
End Class
