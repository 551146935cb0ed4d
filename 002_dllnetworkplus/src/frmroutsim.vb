<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmroutsim
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Root grid that fills the form: one column and three rows, 93 px fixed on top, a percent row
    ''' in the middle and 38 px fixed at the bottom, so only the middle row grows or shrinks when
    ''' the form is resized.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Columns are 270 px fixed, percent and 275 px fixed, so the diagram column in the middle
    ''' takes all width changes while the instructions and console keep their widths.
    ''' </summary>
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' AutoScroll lets the picture box, which auto-sizes to its image, be scrolled when the image
    ''' is larger than the panel.
    ''' </summary>
    Friend WithEvents panelnetdgm As System.Windows.Forms.Panel
    ''' <summary>
    ''' The control's Name property is "picnetdgm", not this field name, so any lookup by name must
    ''' use "picnetdgm".
    ''' </summary>
    Friend WithEvents NetworkDiagramPicture As System.Windows.Forms.PictureBox
    Friend WithEvents paneldesc As System.Windows.Forms.Panel
    ''' <summary>
    ''' Four columns of 104, percent, 43 and 272 px; the question text box spans columns 1 and 2 and
    ''' both rows, and Panel3 fills column 3 across both rows.
    ''' </summary>
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblqus As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only and multiline with both scroll bars, so long question text scrolls rather than
    ''' being cut off.
    ''' </summary>
    Friend WithEvents txtinstructions As System.Windows.Forms.TextBox
    Friend WithEvents butflashcard As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    ''' <summary>
    ''' Five equal 20% columns hold, left to right, flash card, show answer, reset, save and close;
    ''' each button is anchored right in its cell.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butreset As System.Windows.Forms.Button
    ''' <summary>
    ''' The doubled ampersand in its text shows as one "&amp;" instead of marking an access key.
    ''' </summary>
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblnw As System.Windows.Forms.Label
    ''' <summary>
    ''' AutoScroll is needed because the instructions label auto-sizes to 464 px tall inside a 364
    ''' px panel.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblinst As System.Windows.Forms.Label
    ''' <summary>
    ''' Its text comes from the form's resource file under the key "lblinstructions.Text".
    ''' </summary>
    Friend WithEvents lblinstructions As System.Windows.Forms.Label
    Friend WithEvents lblseldev As System.Windows.Forms.Label
    ''' <summary>
    ''' No items or DropDownStyle are set here, so it keeps the default editable drop-down.
    ''' </summary>
    Friend WithEvents cboDevicelist As System.Windows.Forms.ComboBox
    Friend WithEvents butshowans As System.Windows.Forms.Button
    ''' <summary>
    ''' Created with the components container, so the form's Dispose releases it.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Uses the monospaced Courier New font with word wrap off, so console lines keep their column
    ''' alignment and scroll sideways instead of breaking.
    ''' </summary>
    Friend WithEvents txtconsole As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

    ''' <summary>
    ''' These fields start as False, 0 or Nothing; only SuggestedCommands is given a starting value.
    ''' </summary>
    Dim appbegin As Boolean
    Dim uerrpassword As String
    Dim userpass As Boolean
    Dim passwdlen1 As Integer
    Dim lineno As Integer
    Dim moredisp1 As Boolean
    Dim _helpDisplayed As Boolean
    Dim initmessage As Boolean
    Dim exitdisp As Boolean
    Dim _startPromptFront As Boolean
    Dim spacedisp As Boolean
    Dim HistoryIndex As Integer
    Dim hisd As Integer
    Dim PreviousHistoryIndex As Integer
    Dim prevprompt As String
    Dim HelpShown As Boolean
    Dim telsuspend As Boolean
    Dim downkey As Boolean
    Dim uparrow As Boolean
    Dim mousedisp As Boolean
    Dim telsuspend1 As Boolean
    Dim frontdisp As Boolean
    Dim updisp As Boolean
    Dim downdisp As Boolean
    ''' <summary>
    ''' Holds 11 integers, indexes 0 to 10.
    ''' </summary>
    Dim tblind(10) As Integer
    ''' <summary>
    ''' Starting as an empty string rather than Nothing lets it be appended to or measured before
    ''' any other assignment.
    ''' </summary>
    Dim SuggestedCommands As String = ""
    Dim CommandFound As Boolean
    Dim helpdisp1 As Boolean
    Dim doconthlp As Boolean
    Dim strnetdes As String
    Dim strnetlabel As String
    Dim dev_sel As String

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so any code that touches a
    ''' control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components holds ToolTip1, so disposing it also releases the tooltip.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmroutsim))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.paneldesc = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblqus = New System.Windows.Forms.Label()
        Me.txtinstructions = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblseldev = New System.Windows.Forms.Label()
        Me.cboDevicelist = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblinst = New System.Windows.Forms.Label()
        Me.lblinstructions = New System.Windows.Forms.Label()
        Me.txtconsole = New System.Windows.Forms.TextBox()
        Me.panelnetdgm = New System.Windows.Forms.Panel()
        Me.lblnw = New System.Windows.Forms.Label()
        Me.NetworkDiagramPicture = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butreset = New System.Windows.Forms.Button()
        Me.butshowans = New System.Windows.Forms.Button()
        Me.butflashcard = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.paneldesc.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panelnetdgm.SuspendLayout()
        CType(Me.NetworkDiagramPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.paneldesc, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(767, 507)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'paneldesc
        '
        Me.paneldesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paneldesc.Controls.Add(Me.TableLayoutPanel3)
        Me.paneldesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.paneldesc.Location = New System.Drawing.Point(3, 3)
        Me.paneldesc.Name = "paneldesc"
        Me.paneldesc.Size = New System.Drawing.Size(761, 87)
        Me.paneldesc.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 272.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblqus, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtinstructions, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(759, 85)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'lblqus
        '
        Me.lblqus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblqus.AutoSize = True
        Me.lblqus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqus.Location = New System.Drawing.Point(18, 20)
        Me.lblqus.Name = "lblqus"
        Me.lblqus.Size = New System.Drawing.Size(67, 16)
        Me.lblqus.TabIndex = 9
        Me.lblqus.Text = "Question :"
        '
        'txtinstructions
        '
        Me.txtinstructions.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtinstructions, 2)
        Me.txtinstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtinstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtinstructions.Location = New System.Drawing.Point(107, 3)
        Me.txtinstructions.Multiline = True
        Me.txtinstructions.Name = "txtinstructions"
        Me.txtinstructions.ReadOnly = True
        Me.TableLayoutPanel3.SetRowSpan(Me.txtinstructions, 2)
        Me.txtinstructions.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtinstructions.Size = New System.Drawing.Size(377, 79)
        Me.txtinstructions.TabIndex = 10
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblseldev)
        Me.Panel3.Controls.Add(Me.cboDevicelist)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(490, 3)
        Me.Panel3.Name = "Panel3"
        Me.TableLayoutPanel3.SetRowSpan(Me.Panel3, 2)
        Me.Panel3.Size = New System.Drawing.Size(266, 79)
        Me.Panel3.TabIndex = 14
        '
        'lblseldev
        '
        Me.lblseldev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblseldev.AutoSize = True
        Me.lblseldev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblseldev.Location = New System.Drawing.Point(3, 11)
        Me.lblseldev.Name = "lblseldev"
        Me.lblseldev.Size = New System.Drawing.Size(104, 32)
        Me.lblseldev.TabIndex = 12
        Me.lblseldev.Text = "Select device to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "configure :"
        '
        'cboDevicelist
        '
        Me.cboDevicelist.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cboDevicelist.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDevicelist.FormattingEnabled = True
        Me.cboDevicelist.Location = New System.Drawing.Point(152, 17)
        Me.cboDevicelist.Name = "cboDevicelist"
        Me.cboDevicelist.Size = New System.Drawing.Size(111, 24)
        Me.cboDevicelist.TabIndex = 13
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 275.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtconsole, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.panelnetdgm, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 96)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(761, 370)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblinst)
        Me.Panel2.Controls.Add(Me.lblinstructions)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(264, 364)
        Me.Panel2.TabIndex = 3
        '
        'lblinst
        '
        Me.lblinst.AutoSize = True
        Me.lblinst.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinst.Location = New System.Drawing.Point(9, 5)
        Me.lblinst.Name = "lblinst"
        Me.lblinst.Size = New System.Drawing.Size(86, 16)
        Me.lblinst.TabIndex = 2
        Me.lblinst.Text = "Instructions"
        '
        'lblinstructions
        '
        Me.lblinstructions.AutoSize = True
        Me.lblinstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinstructions.Location = New System.Drawing.Point(3, 32)
        Me.lblinstructions.Name = "lblinstructions"
        Me.lblinstructions.Size = New System.Drawing.Size(247, 464)
        Me.lblinstructions.TabIndex = 3
        Me.lblinstructions.Text = resources.GetString("lblinstructions.Text")
        '
        'txtconsole
        '
        Me.txtconsole.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtconsole.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtconsole.Location = New System.Drawing.Point(489, 3)
        Me.txtconsole.Multiline = True
        Me.txtconsole.AcceptsTab = True
        Me.txtconsole.MaxLength = 2147483647
        Me.txtconsole.Name = "txtconsole"
        Me.txtconsole.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtconsole.Size = New System.Drawing.Size(269, 364)
        Me.txtconsole.TabIndex = 4
        Me.txtconsole.WordWrap = False
        '
        'panelnetdgm
        '
        Me.panelnetdgm.AutoScroll = True
        Me.panelnetdgm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnetdgm.Controls.Add(Me.lblnw)
        Me.panelnetdgm.Controls.Add(Me.NetworkDiagramPicture)
        Me.panelnetdgm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnetdgm.Location = New System.Drawing.Point(273, 3)
        Me.panelnetdgm.Name = "panelnetdgm"
        Me.panelnetdgm.Size = New System.Drawing.Size(210, 364)
        Me.panelnetdgm.TabIndex = 2
        '
        'lblnw
        '
        Me.lblnw.AutoSize = True
        Me.lblnw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnw.Location = New System.Drawing.Point(11, 5)
        Me.lblnw.Name = "lblnw"
        Me.lblnw.Size = New System.Drawing.Size(127, 16)
        Me.lblnw.TabIndex = 1
        Me.lblnw.Text = "Network Diagram"
        '
        'NetworkDiagramPicture
        '
        Me.NetworkDiagramPicture.BackColor = System.Drawing.SystemColors.Window
        Me.NetworkDiagramPicture.InitialImage = Nothing
        Me.NetworkDiagramPicture.Location = New System.Drawing.Point(14, 42)
        Me.NetworkDiagramPicture.Name = "picnetdgm"
        Me.NetworkDiagramPicture.Size = New System.Drawing.Size(226, 177)
        Me.NetworkDiagramPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.NetworkDiagramPicture.TabIndex = 0
        Me.NetworkDiagramPicture.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 472)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(761, 32)
        Me.Panel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.butclose, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butsave, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butreset, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butshowans, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butflashcard, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(759, 30)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'butclose
        '
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(631, 3)
        Me.butclose.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(125, 25)
        Me.butclose.TabIndex = 5
        Me.butclose.Text = "Cancel && Exit"
        Me.ToolTip1.SetToolTip(Me.butclose, "Any configuration changes will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be removed before exiting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butsave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(469, 3)
        Me.butsave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(132, 25)
        Me.butsave.TabIndex = 3
        Me.butsave.Text = "Save && Exit"
        Me.ToolTip1.SetToolTip(Me.butsave, "Configuration changes will be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "saved before exiting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butreset
        '
        Me.butreset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butreset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butreset.Location = New System.Drawing.Point(318, 3)
        Me.butreset.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.butreset.Name = "butreset"
        Me.butreset.Size = New System.Drawing.Size(132, 25)
        Me.butreset.TabIndex = 4
        Me.butreset.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.butreset, "Resets the configuration to default values")
        Me.butreset.UseVisualStyleBackColor = True
        '
        'butshowans
        '
        Me.butshowans.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butshowans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowans.Location = New System.Drawing.Point(155, 3)
        Me.butshowans.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.butshowans.Name = "butshowans"
        Me.butshowans.Size = New System.Drawing.Size(144, 25)
        Me.butshowans.TabIndex = 6
        Me.butshowans.Text = "Show Answer"
        Me.ToolTip1.SetToolTip(Me.butshowans, "Displays correct answer")
        Me.butshowans.UseVisualStyleBackColor = True
        '
        'butflashcard
        '
        Me.butflashcard.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butflashcard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butflashcard.Location = New System.Drawing.Point(16, 3)
        Me.butflashcard.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.butflashcard.Name = "butflashcard"
        Me.butflashcard.Size = New System.Drawing.Size(132, 25)
        Me.butflashcard.TabIndex = 11
        Me.butflashcard.Text = "Flash Card"
        Me.ToolTip1.SetToolTip(Me.butflashcard, "Displays Explanation for a question")
        Me.butflashcard.UseVisualStyleBackColor = True
        '
        'frmroutsim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(767, 507)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmroutsim"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Network+"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.paneldesc.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panelnetdgm.ResumeLayout(False)
        Me.panelnetdgm.PerformLayout()
        CType(Me.NetworkDiagramPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
