Namespace ETF4RP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusLabelEmptyMargin = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLabelCurrentline = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.statusLabelHistoryCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelSettings = New System.Windows.Forms.Label()
        Me.PrintTimes = New System.Windows.Forms.TextBox()
        Me.userID = New System.Windows.Forms.TextBox()
        Me.currentFirst = New System.Windows.Forms.TextBox()
        Me.regCheck = New System.Windows.Forms.TextBox()
        Me.LinkLabelReset = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelEditing = New System.Windows.Forms.LinkLabel()
        Me.SettingLineChangeTo = New System.Windows.Forms.TextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelCurrentData = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.ImageListToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.linePanel = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnRedo = New System.Windows.Forms.Button()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.CmbPrinters = New System.Windows.Forms.ComboBox()
        Me.CmdFontWeight = New System.Windows.Forms.ComboBox()
        Me.CmbFontFamily = New System.Windows.Forms.ComboBox()
        Me.CmbLineSpacing = New System.Windows.Forms.ComboBox()
        Me.tbMarginRight = New System.Windows.Forms.TextBox()
        Me.tbMarginTop = New System.Windows.Forms.TextBox()
        Me.tbMarginLeft = New System.Windows.Forms.TextBox()
        Me.tbMarginBottom = New System.Windows.Forms.TextBox()
        Me.chkBoxCutPaper = New System.Windows.Forms.CheckBox()
        Me.validationTimerMarginBottom = New System.Windows.Forms.Timer(Me.components)
        Me.validationTimerMarginTop = New System.Windows.Forms.Timer(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ctxHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.lineNumberPanel = New System.Windows.Forms.Panel()
        Me.GroupPrinter = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupFont = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupLinespacing = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupPagemargin = New System.Windows.Forms.Panel()
        Me.labelMargin = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.labelMarginTooltip = New System.Windows.Forms.Label()
        Me.historyTimer = New System.Windows.Forms.Timer(Me.components)
        Me.appVer = New System.Windows.Forms.TextBox()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupPrinter.SuspendLayout()
        Me.GroupFont.SuspendLayout()
        Me.GroupLinespacing.SuspendLayout()
        Me.GroupPagemargin.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(20, 611)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(74, 29)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "Print"
        Me.ToolTip1.SetToolTip(Me.btnPrint, "Test printing now!")
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 50
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLabelEmptyMargin, Me.statusLabelCurrentline, Me.ToolStripSplitButton1, Me.statusLabelHistoryCount})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 651)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(584, 26)
        Me.StatusStrip1.TabIndex = 19
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusLabelEmptyMargin
        '
        Me.statusLabelEmptyMargin.AutoSize = False
        Me.statusLabelEmptyMargin.Name = "statusLabelEmptyMargin"
        Me.statusLabelEmptyMargin.Size = New System.Drawing.Size(16, 21)
        '
        'statusLabelCurrentline
        '
        Me.statusLabelCurrentline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.statusLabelCurrentline.Name = "statusLabelCurrentline"
        Me.statusLabelCurrentline.Size = New System.Drawing.Size(0, 21)
        Me.statusLabelCurrentline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownButtonWidth = 0
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(21, 24)
        Me.ToolStripSplitButton1.Text = "ToolStripSplitButton1"
        '
        'statusLabelHistoryCount
        '
        Me.statusLabelHistoryCount.AutoSize = False
        Me.statusLabelHistoryCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.statusLabelHistoryCount.Name = "statusLabelHistoryCount"
        Me.statusLabelHistoryCount.Size = New System.Drawing.Size(530, 21)
        Me.statusLabelHistoryCount.Spring = True
        Me.statusLabelHistoryCount.Text = "History: 0/50"
        Me.statusLabelHistoryCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSettings
        '
        Me.LabelSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSettings.AutoSize = True
        Me.LabelSettings.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelSettings.Location = New System.Drawing.Point(402, 592)
        Me.LabelSettings.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSettings.Name = "LabelSettings"
        Me.LabelSettings.Size = New System.Drawing.Size(49, 15)
        Me.LabelSettings.TabIndex = 22
        Me.LabelSettings.Text = "Settings"
        Me.ToolTip1.SetToolTip(Me.LabelSettings, "Settings for each line in the left text box. ")
        '
        'PrintTimes
        '
        Me.PrintTimes.Location = New System.Drawing.Point(147, 802)
        Me.PrintTimes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PrintTimes.Name = "PrintTimes"
        Me.PrintTimes.ReadOnly = True
        Me.PrintTimes.Size = New System.Drawing.Size(68, 23)
        Me.PrintTimes.TabIndex = 24
        Me.PrintTimes.Visible = False
        '
        'userID
        '
        Me.userID.Location = New System.Drawing.Point(84, 736)
        Me.userID.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.userID.Name = "userID"
        Me.userID.Size = New System.Drawing.Size(67, 23)
        Me.userID.TabIndex = 25
        Me.userID.Visible = False
        '
        'currentFirst
        '
        Me.currentFirst.Location = New System.Drawing.Point(212, 641)
        Me.currentFirst.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.currentFirst.Name = "currentFirst"
        Me.currentFirst.Size = New System.Drawing.Size(66, 23)
        Me.currentFirst.TabIndex = 27
        Me.currentFirst.Text = "0"
        Me.currentFirst.Visible = False
        '
        'regCheck
        '
        Me.regCheck.Location = New System.Drawing.Point(306, 634)
        Me.regCheck.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.regCheck.Name = "regCheck"
        Me.regCheck.ReadOnly = True
        Me.regCheck.Size = New System.Drawing.Size(107, 23)
        Me.regCheck.TabIndex = 28
        Me.regCheck.Text = "unregistered"
        Me.regCheck.Visible = False
        '
        'LinkLabelReset
        '
        Me.LinkLabelReset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelReset.AutoSize = True
        Me.LinkLabelReset.Location = New System.Drawing.Point(450, 592)
        Me.LinkLabelReset.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelReset.Name = "LinkLabelReset"
        Me.LinkLabelReset.Size = New System.Drawing.Size(35, 15)
        Me.LinkLabelReset.TabIndex = 30
        Me.LinkLabelReset.TabStop = True
        Me.LinkLabelReset.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.LinkLabelReset, "Reset all settings.")
        '
        'LinkLabelEditing
        '
        Me.LinkLabelEditing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelEditing.AutoSize = True
        Me.LinkLabelEditing.Location = New System.Drawing.Point(18, 588)
        Me.LinkLabelEditing.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelEditing.Name = "LinkLabelEditing"
        Me.LinkLabelEditing.Size = New System.Drawing.Size(78, 15)
        Me.LinkLabelEditing.TabIndex = 31
        Me.LinkLabelEditing.TabStop = True
        Me.LinkLabelEditing.Text = "Finish Editing"
        Me.ToolTip1.SetToolTip(Me.LinkLabelEditing, "Finish or resume editing the text below.")
        '
        'SettingLineChangeTo
        '
        Me.SettingLineChangeTo.Location = New System.Drawing.Point(151, 652)
        Me.SettingLineChangeTo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SettingLineChangeTo.Name = "SettingLineChangeTo"
        Me.SettingLineChangeTo.Size = New System.Drawing.Size(38, 23)
        Me.SettingLineChangeTo.TabIndex = 32
        Me.SettingLineChangeTo.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'LabelCurrentData
        '
        Me.LabelCurrentData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelCurrentData.AutoSize = True
        Me.LabelCurrentData.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelCurrentData.Location = New System.Drawing.Point(96, 588)
        Me.LabelCurrentData.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurrentData.Name = "LabelCurrentData"
        Me.LabelCurrentData.Size = New System.Drawing.Size(0, 15)
        Me.LabelCurrentData.TabIndex = 33
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 1
        Me.btnSave.ImageList = Me.ImageListToolbar
        Me.btnSave.Location = New System.Drawing.Point(45, 105)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(28, 30)
        Me.btnSave.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save current data")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'ImageListToolbar
        '
        Me.ImageListToolbar.ImageStream = CType(resources.GetObject("ImageListToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolbar.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListToolbar.Images.SetKeyName(0, "Fasticon-Essential-Toolbar-Open.ico")
        Me.ImageListToolbar.Images.SetKeyName(1, "Fasticon-Essential-Toolbar-Save.ico")
        Me.ImageListToolbar.Images.SetKeyName(2, "Fasticon-Essential-Toolbar-Save-as.ico")
        Me.ImageListToolbar.Images.SetKeyName(3, "Fasticon-Essential-Toolbar-Files.ico")
        Me.ImageListToolbar.Images.SetKeyName(4, "Fasticon-Essential-Toolbar-Redo.ico")
        Me.ImageListToolbar.Images.SetKeyName(5, "Fasticon-Essential-Toolbar-Undo.ico")
        '
        'btnSaveAs
        '
        Me.btnSaveAs.ImageIndex = 2
        Me.btnSaveAs.ImageList = Me.ImageListToolbar
        Me.btnSaveAs.Location = New System.Drawing.Point(72, 105)
        Me.btnSaveAs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(28, 30)
        Me.btnSaveAs.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.btnSaveAs, "Save data as")
        Me.btnSaveAs.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.ImageIndex = 0
        Me.btnLoad.ImageList = Me.ImageListToolbar
        Me.btnLoad.Location = New System.Drawing.Point(99, 105)
        Me.btnLoad.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(28, 30)
        Me.btnLoad.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.btnLoad, "Load data")
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(19, 135)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox6)
        Me.SplitContainer1.Size = New System.Drawing.Size(547, 450)
        Me.SplitContainer1.SplitterDistance = 330
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 37
        '
        'TextBox1
        '
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Consolas", 10.0!)
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(330, 450)
        Me.TextBox1.TabIndex = 17
        Me.TextBox1.WordWrap = False
        '
        'TextBox6
        '
        Me.TextBox6.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6.Font = New System.Drawing.Font("Consolas", 10.0!)
        Me.TextBox6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox6.Location = New System.Drawing.Point(0, 0)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(212, 450)
        Me.TextBox6.TabIndex = 18
        Me.TextBox6.WordWrap = False
        '
        'linePanel
        '
        Me.linePanel.Location = New System.Drawing.Point(-4, 600)
        Me.linePanel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.linePanel.Name = "linePanel"
        Me.linePanel.Size = New System.Drawing.Size(28, 13)
        Me.linePanel.TabIndex = 41
        Me.linePanel.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 50
        Me.ToolTip1.AutoPopDelay = 2000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.ReshowDelay = 10
        '
        'btnNew
        '
        Me.btnNew.ImageIndex = 3
        Me.btnNew.ImageList = Me.ImageListToolbar
        Me.btnNew.Location = New System.Drawing.Point(18, 105)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(28, 30)
        Me.btnNew.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.btnNew, "Save current data")
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnRedo
        '
        Me.btnRedo.ImageIndex = 4
        Me.btnRedo.ImageList = Me.ImageListToolbar
        Me.btnRedo.Location = New System.Drawing.Point(126, 105)
        Me.btnRedo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(28, 30)
        Me.btnRedo.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.btnRedo, "Load data")
        Me.btnRedo.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        Me.btnUndo.ImageIndex = 5
        Me.btnUndo.ImageList = Me.ImageListToolbar
        Me.btnUndo.Location = New System.Drawing.Point(153, 105)
        Me.btnUndo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(28, 30)
        Me.btnUndo.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.btnUndo, "Load data")
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'CmbPrinters
        '
        Me.CmbPrinters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrinters.FormattingEnabled = True
        Me.CmbPrinters.Location = New System.Drawing.Point(51, 0)
        Me.CmbPrinters.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmbPrinters.Name = "CmbPrinters"
        Me.CmbPrinters.Size = New System.Drawing.Size(279, 23)
        Me.CmbPrinters.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.CmbPrinters, "Select printer")
        '
        'CmdFontWeight
        '
        Me.CmdFontWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdFontWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmdFontWeight.FormattingEnabled = True
        Me.CmdFontWeight.Items.AddRange(New Object() {"Normal", "Bold", "Narrow", "Wide", "DoubleSize"})
        Me.CmdFontWeight.Location = New System.Drawing.Point(218, 0)
        Me.CmdFontWeight.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmdFontWeight.Name = "CmdFontWeight"
        Me.CmdFontWeight.Size = New System.Drawing.Size(112, 23)
        Me.CmdFontWeight.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.CmdFontWeight, "Default font weight")
        '
        'CmbFontFamily
        '
        Me.CmbFontFamily.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFontFamily.FormattingEnabled = True
        Me.CmbFontFamily.Items.AddRange(New Object() {"FontA", "FontB"})
        Me.CmbFontFamily.Location = New System.Drawing.Point(82, 0)
        Me.CmbFontFamily.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmbFontFamily.Name = "CmbFontFamily"
        Me.CmbFontFamily.Size = New System.Drawing.Size(137, 23)
        Me.CmbFontFamily.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.CmbFontFamily, "Default font type")
        '
        'CmbLineSpacing
        '
        Me.CmbLineSpacing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbLineSpacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLineSpacing.FormattingEnabled = True
        Me.CmbLineSpacing.Items.AddRange(New Object() {"0.5", "0.6", "0.7", "0.8", "0.9", "1", "1.1", "1.2", "1.3", "1.4", "1.5", "1.6", "1.7", "1.8", "1.9", "2"})
        Me.CmbLineSpacing.Location = New System.Drawing.Point(81, 0)
        Me.CmbLineSpacing.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmbLineSpacing.Name = "CmbLineSpacing"
        Me.CmbLineSpacing.Size = New System.Drawing.Size(128, 23)
        Me.CmbLineSpacing.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.CmbLineSpacing, "Default line spacing: (1 ≈ 4.5mm)")
        '
        'tbMarginRight
        '
        Me.tbMarginRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMarginRight.Location = New System.Drawing.Point(171, 0)
        Me.tbMarginRight.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbMarginRight.Name = "tbMarginRight"
        Me.tbMarginRight.ReadOnly = True
        Me.tbMarginRight.Size = New System.Drawing.Size(38, 23)
        Me.tbMarginRight.TabIndex = 50
        Me.tbMarginRight.Text = "0"
        Me.tbMarginRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.tbMarginRight, "Right margin (default 0)")
        '
        'tbMarginTop
        '
        Me.tbMarginTop.Location = New System.Drawing.Point(81, 0)
        Me.tbMarginTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbMarginTop.Name = "tbMarginTop"
        Me.tbMarginTop.Size = New System.Drawing.Size(31, 23)
        Me.tbMarginTop.TabIndex = 49
        Me.tbMarginTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.tbMarginTop, "Top margin (mm)")
        '
        'tbMarginLeft
        '
        Me.tbMarginLeft.Location = New System.Drawing.Point(141, 0)
        Me.tbMarginLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbMarginLeft.Name = "tbMarginLeft"
        Me.tbMarginLeft.Size = New System.Drawing.Size(31, 23)
        Me.tbMarginLeft.TabIndex = 47
        Me.tbMarginLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.tbMarginLeft, "Left margin (mm)")
        '
        'tbMarginBottom
        '
        Me.tbMarginBottom.Location = New System.Drawing.Point(111, 0)
        Me.tbMarginBottom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbMarginBottom.Name = "tbMarginBottom"
        Me.tbMarginBottom.Size = New System.Drawing.Size(31, 23)
        Me.tbMarginBottom.TabIndex = 48
        Me.tbMarginBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.tbMarginBottom, "Bottom margin (mm)")
        '
        'chkBoxCutPaper
        '
        Me.chkBoxCutPaper.AutoSize = True
        Me.chkBoxCutPaper.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBoxCutPaper.Location = New System.Drawing.Point(4, 63)
        Me.chkBoxCutPaper.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkBoxCutPaper.Name = "chkBoxCutPaper"
        Me.chkBoxCutPaper.Size = New System.Drawing.Size(160, 19)
        Me.chkBoxCutPaper.TabIndex = 50
        Me.chkBoxCutPaper.Text = "Cut Paper After Printing"
        Me.ToolTip1.SetToolTip(Me.chkBoxCutPaper, "Select if paper is cut after printing")
        Me.chkBoxCutPaper.UseVisualStyleBackColor = True
        '
        'validationTimerMarginBottom
        '
        Me.validationTimerMarginBottom.Interval = 1200
        '
        'validationTimerMarginTop
        '
        Me.validationTimerMarginTop.Interval = 1200
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.ImageIndex = 0
        Me.btnHelp.Location = New System.Drawing.Point(486, 611)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(79, 29)
        Me.btnHelp.TabIndex = 29
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ctxHelp
        '
        Me.ctxHelp.Name = "ctxHelp"
        Me.ctxHelp.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ctxHelp.ShowImageMargin = False
        Me.ctxHelp.Size = New System.Drawing.Size(36, 4)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(557, 25)
        Me.ToolStrip1.TabIndex = 39
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'lineNumberPanel
        '
        Me.lineNumberPanel.BackColor = System.Drawing.Color.Transparent
        Me.lineNumberPanel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lineNumberPanel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lineNumberPanel.Location = New System.Drawing.Point(1, 744)
        Me.lineNumberPanel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lineNumberPanel.Name = "lineNumberPanel"
        Me.lineNumberPanel.Size = New System.Drawing.Size(29, 20)
        Me.lineNumberPanel.TabIndex = 40
        '
        'GroupPrinter
        '
        Me.GroupPrinter.Controls.Add(Me.Label1)
        Me.GroupPrinter.Controls.Add(Me.CmbPrinters)
        Me.GroupPrinter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupPrinter.Location = New System.Drawing.Point(3, 3)
        Me.GroupPrinter.Name = "GroupPrinter"
        Me.GroupPrinter.Size = New System.Drawing.Size(330, 23)
        Me.GroupPrinter.TabIndex = 46
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-1, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Printer:"
        '
        'GroupFont
        '
        Me.GroupFont.Controls.Add(Me.CmdFontWeight)
        Me.GroupFont.Controls.Add(Me.CmbFontFamily)
        Me.GroupFont.Controls.Add(Me.Label3)
        Me.GroupFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupFont.Location = New System.Drawing.Point(3, 32)
        Me.GroupFont.Name = "GroupFont"
        Me.GroupFont.Size = New System.Drawing.Size(330, 23)
        Me.GroupFont.TabIndex = 47
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(-1, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Default Font: "
        '
        'GroupLinespacing
        '
        Me.GroupLinespacing.Controls.Add(Me.Label5)
        Me.GroupLinespacing.Controls.Add(Me.CmbLineSpacing)
        Me.GroupLinespacing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupLinespacing.Location = New System.Drawing.Point(339, 3)
        Me.GroupLinespacing.Name = "GroupLinespacing"
        Me.GroupLinespacing.Size = New System.Drawing.Size(209, 23)
        Me.GroupLinespacing.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1, 4)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 15)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Line Spacing:"
        '
        'GroupPagemargin
        '
        Me.GroupPagemargin.Controls.Add(Me.labelMargin)
        Me.GroupPagemargin.Controls.Add(Me.tbMarginRight)
        Me.GroupPagemargin.Controls.Add(Me.tbMarginTop)
        Me.GroupPagemargin.Controls.Add(Me.tbMarginLeft)
        Me.GroupPagemargin.Controls.Add(Me.tbMarginBottom)
        Me.GroupPagemargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupPagemargin.Location = New System.Drawing.Point(339, 32)
        Me.GroupPagemargin.Name = "GroupPagemargin"
        Me.GroupPagemargin.Size = New System.Drawing.Size(209, 23)
        Me.GroupPagemargin.TabIndex = 49
        '
        'labelMargin
        '
        Me.labelMargin.AutoSize = True
        Me.labelMargin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelMargin.Location = New System.Drawing.Point(1, 3)
        Me.labelMargin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelMargin.Name = "labelMargin"
        Me.labelMargin.Size = New System.Drawing.Size(79, 15)
        Me.labelMargin.TabIndex = 46
        Me.labelMargin.Text = "Page Margin:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.98039!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.01961!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkBoxCutPaper, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupPrinter, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupLinespacing, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupPagemargin, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupFont, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(16, 11)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(551, 87)
        Me.TableLayoutPanel1.TabIndex = 50
        '
        'labelMarginTooltip
        '
        Me.labelMarginTooltip.AutoSize = True
        Me.labelMarginTooltip.BackColor = System.Drawing.SystemColors.Highlight
        Me.labelMarginTooltip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelMarginTooltip.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.labelMarginTooltip.Location = New System.Drawing.Point(247, 670)
        Me.labelMarginTooltip.Name = "labelMarginTooltip"
        Me.labelMarginTooltip.Size = New System.Drawing.Size(108, 17)
        Me.labelMarginTooltip.TabIndex = 51
        Me.labelMarginTooltip.Text = "labelMarginTooltip"
        Me.labelMarginTooltip.Visible = False
        '
        'historyTimer
        '
        Me.historyTimer.Interval = 1000
        '
        'appVer
        '
        Me.appVer.Location = New System.Drawing.Point(142, 607)
        Me.appVer.Name = "appVer"
        Me.appVer.Size = New System.Drawing.Size(46, 23)
        Me.appVer.TabIndex = 52
        Me.appVer.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 677)
        Me.Controls.Add(Me.appVer)
        Me.Controls.Add(Me.labelMarginTooltip)
        Me.Controls.Add(Me.LabelCurrentData)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.btnRedo)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.linePanel)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.SettingLineChangeTo)
        Me.Controls.Add(Me.LinkLabelEditing)
        Me.Controls.Add(Me.LinkLabelReset)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.regCheck)
        Me.Controls.Add(Me.currentFirst)
        Me.Controls.Add(Me.userID)
        Me.Controls.Add(Me.PrintTimes)
        Me.Controls.Add(Me.LabelSettings)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.lineNumberPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimumSize = New System.Drawing.Size(550, 550)
        Me.Name = "Form1"
        Me.Text = "Embedded Font Tester for Receipt Printer "
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupPrinter.ResumeLayout(False)
        Me.GroupPrinter.PerformLayout()
        Me.GroupFont.ResumeLayout(False)
        Me.GroupFont.PerformLayout()
        Me.GroupLinespacing.ResumeLayout(False)
        Me.GroupLinespacing.PerformLayout()
        Me.GroupPagemargin.ResumeLayout(False)
        Me.GroupPagemargin.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents statusLabelCurrentline As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelSettings As System.Windows.Forms.Label
    Friend WithEvents PrintTimes As System.Windows.Forms.TextBox
    Friend WithEvents userID As System.Windows.Forms.TextBox
    Friend WithEvents currentFirst As System.Windows.Forms.TextBox
    Friend WithEvents regCheck As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelReset As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEditing As System.Windows.Forms.LinkLabel
    Friend WithEvents SettingLineChangeTo As System.Windows.Forms.TextBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LabelCurrentData As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageListToolbar As System.Windows.Forms.ImageList
    Friend WithEvents validationTimerMarginBottom As System.Windows.Forms.Timer
    Friend WithEvents validationTimerMarginTop As System.Windows.Forms.Timer
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ctxHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Public WithEvents lineNumberPanel As System.Windows.Forms.Panel
    Public WithEvents linePanel As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRedo As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents statusLabelHistoryCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupPrinter As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents GroupFont As System.Windows.Forms.Panel
    Friend WithEvents CmdFontWeight As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupLinespacing As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbLineSpacing As System.Windows.Forms.ComboBox
    Friend WithEvents GroupPagemargin As System.Windows.Forms.Panel
    Friend WithEvents labelMargin As System.Windows.Forms.Label
    Friend WithEvents tbMarginRight As System.Windows.Forms.TextBox
    Friend WithEvents tbMarginTop As System.Windows.Forms.TextBox
    Friend WithEvents tbMarginLeft As System.Windows.Forms.TextBox
    Friend WithEvents tbMarginBottom As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkBoxCutPaper As System.Windows.Forms.CheckBox
    Friend WithEvents labelMarginTooltip As System.Windows.Forms.Label
    Friend WithEvents statusLabelEmptyMargin As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents historyTimer As System.Windows.Forms.Timer
    Friend WithEvents appVer As System.Windows.Forms.TextBox
End Class
End Namespace
