Namespace ETF4RP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpecialOptionsForm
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
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.LabelArrowRight = New System.Windows.Forms.Label()
        Me.LabelArrowLeft = New System.Windows.Forms.Label()
        Me.LabelCurLineNumber = New System.Windows.Forms.Label()
        Me.LabelCurLineTitle = New System.Windows.Forms.Label()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.rbQC = New System.Windows.Forms.RadioButton()
        Me.rbBC = New System.Windows.Forms.RadioButton()
        Me.rbPic = New System.Windows.Forms.RadioButton()
        Me.rbLS = New System.Windows.Forms.RadioButton()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.labelSelectPic = New System.Windows.Forms.Label()
        Me.btnPicInternal = New System.Windows.Forms.Button()
        Me.labelZoom = New System.Windows.Forms.Label()
        Me.zoomQC = New System.Windows.Forms.TextBox()
        Me.zoomBC = New System.Windows.Forms.TextBox()
        Me.zoomPic = New System.Windows.Forms.TextBox()
        Me.cmbQCECC = New System.Windows.Forms.ComboBox()
        Me.cmbBCType = New System.Windows.Forms.ComboBox()
        Me.pBoxQC = New System.Windows.Forms.PictureBox()
        Me.BtnGenQC = New System.Windows.Forms.Button()
        Me.BtnGenBC = New System.Windows.Forms.Button()
        Me.pBoxBC = New System.Windows.Forms.PictureBox()
        Me.labelPicPath = New System.Windows.Forms.Label()
        Me.pBoxPic = New System.Windows.Forms.PictureBox()
        Me.labelSelectOption = New System.Windows.Forms.Label()
        Me.textBC = New System.Windows.Forms.TextBox()
        Me.textQC = New System.Windows.Forms.TextBox()
        Me.btnPicExternal = New System.Windows.Forms.Button()
        Me.cmbLs = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.panelTop.SuspendLayout()
        Me.panelLeft.SuspendLayout()
        Me.panelRight.SuspendLayout()
        CType(Me.pBoxQC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBoxBC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pBoxPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelTop
        '
        Me.panelTop.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.panelTop.Controls.Add(Me.LabelArrowRight)
        Me.panelTop.Controls.Add(Me.LabelArrowLeft)
        Me.panelTop.Controls.Add(Me.LabelCurLineNumber)
        Me.panelTop.Controls.Add(Me.LabelCurLineTitle)
        Me.panelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTop.Location = New System.Drawing.Point(0, 0)
        Me.panelTop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(738, 59)
        Me.panelTop.TabIndex = 19
        '
        'LabelArrowRight
        '
        Me.LabelArrowRight.AutoSize = True
        Me.LabelArrowRight.Font = New System.Drawing.Font("Wingdings", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.LabelArrowRight.Location = New System.Drawing.Point(396, 22)
        Me.LabelArrowRight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelArrowRight.Name = "LabelArrowRight"
        Me.LabelArrowRight.Size = New System.Drawing.Size(32, 23)
        Me.LabelArrowRight.TabIndex = 17
        Me.LabelArrowRight.Text = "è"
        '
        'LabelArrowLeft
        '
        Me.LabelArrowLeft.AutoSize = True
        Me.LabelArrowLeft.Font = New System.Drawing.Font("Wingdings", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.LabelArrowLeft.Location = New System.Drawing.Point(9, 22)
        Me.LabelArrowLeft.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelArrowLeft.Name = "LabelArrowLeft"
        Me.LabelArrowLeft.Size = New System.Drawing.Size(32, 23)
        Me.LabelArrowLeft.TabIndex = 16
        Me.LabelArrowLeft.Text = "ç"
        '
        'LabelCurLineNumber
        '
        Me.LabelCurLineNumber.AutoSize = True
        Me.LabelCurLineNumber.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurLineNumber.Location = New System.Drawing.Point(158, 25)
        Me.LabelCurLineNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurLineNumber.Name = "LabelCurLineNumber"
        Me.LabelCurLineNumber.Size = New System.Drawing.Size(133, 15)
        Me.LabelCurLineNumber.TabIndex = 15
        Me.LabelCurLineNumber.Text = "LabelCurLineNumber"
        '
        'LabelCurLineTitle
        '
        Me.LabelCurLineTitle.AutoSize = True
        Me.LabelCurLineTitle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurLineTitle.Location = New System.Drawing.Point(54, 24)
        Me.LabelCurLineTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurLineTitle.Name = "LabelCurLineTitle"
        Me.LabelCurLineTitle.Size = New System.Drawing.Size(102, 18)
        Me.LabelCurLineTitle.TabIndex = 14
        Me.LabelCurLineTitle.Text = "Current Line:"
        '
        'panelLeft
        '
        Me.panelLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelLeft.BackColor = System.Drawing.SystemColors.Control
        Me.panelLeft.Controls.Add(Me.rbQC)
        Me.panelLeft.Controls.Add(Me.rbBC)
        Me.panelLeft.Controls.Add(Me.rbPic)
        Me.panelLeft.Controls.Add(Me.rbLS)
        Me.panelLeft.Location = New System.Drawing.Point(0, 59)
        Me.panelLeft.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(198, 463)
        Me.panelLeft.TabIndex = 21
        '
        'rbQC
        '
        Me.rbQC.AutoSize = True
        Me.rbQC.Location = New System.Drawing.Point(15, 120)
        Me.rbQC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbQC.Name = "rbQC"
        Me.rbQC.Size = New System.Drawing.Size(104, 19)
        Me.rbQC.TabIndex = 3
        Me.rbQC.Text = "Insert QR Code"
        Me.rbQC.UseVisualStyleBackColor = True
        '
        'rbBC
        '
        Me.rbBC.AutoSize = True
        Me.rbBC.Location = New System.Drawing.Point(15, 92)
        Me.rbBC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbBC.Name = "rbBC"
        Me.rbBC.Size = New System.Drawing.Size(100, 19)
        Me.rbBC.TabIndex = 2
        Me.rbBC.Text = "Insert barcode"
        Me.rbBC.UseVisualStyleBackColor = True
        '
        'rbPic
        '
        Me.rbPic.AutoSize = True
        Me.rbPic.Location = New System.Drawing.Point(15, 63)
        Me.rbPic.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbPic.Name = "rbPic"
        Me.rbPic.Size = New System.Drawing.Size(94, 19)
        Me.rbPic.TabIndex = 1
        Me.rbPic.Text = "Insert picture"
        Me.rbPic.UseVisualStyleBackColor = True
        '
        'rbLS
        '
        Me.rbLS.AutoSize = True
        Me.rbLS.Location = New System.Drawing.Point(15, 34)
        Me.rbLS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbLS.Name = "rbLS"
        Me.rbLS.Size = New System.Drawing.Size(107, 19)
        Me.rbLS.TabIndex = 0
        Me.rbLS.Text = "Set line spacing"
        Me.rbLS.UseVisualStyleBackColor = True
        '
        'panelRight
        '
        Me.panelRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelRight.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.panelRight.Controls.Add(Me.labelSelectPic)
        Me.panelRight.Controls.Add(Me.btnPicInternal)
        Me.panelRight.Controls.Add(Me.labelZoom)
        Me.panelRight.Controls.Add(Me.zoomQC)
        Me.panelRight.Controls.Add(Me.zoomBC)
        Me.panelRight.Controls.Add(Me.zoomPic)
        Me.panelRight.Controls.Add(Me.cmbQCECC)
        Me.panelRight.Controls.Add(Me.cmbBCType)
        Me.panelRight.Controls.Add(Me.pBoxQC)
        Me.panelRight.Controls.Add(Me.BtnGenQC)
        Me.panelRight.Controls.Add(Me.BtnGenBC)
        Me.panelRight.Controls.Add(Me.pBoxBC)
        Me.panelRight.Controls.Add(Me.labelPicPath)
        Me.panelRight.Controls.Add(Me.pBoxPic)
        Me.panelRight.Controls.Add(Me.labelSelectOption)
        Me.panelRight.Controls.Add(Me.textBC)
        Me.panelRight.Controls.Add(Me.textQC)
        Me.panelRight.Controls.Add(Me.btnPicExternal)
        Me.panelRight.Controls.Add(Me.cmbLs)
        Me.panelRight.Location = New System.Drawing.Point(194, 59)
        Me.panelRight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(545, 463)
        Me.panelRight.TabIndex = 22
        '
        'labelSelectPic
        '
        Me.labelSelectPic.AutoSize = True
        Me.labelSelectPic.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSelectPic.Location = New System.Drawing.Point(246, 265)
        Me.labelSelectPic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelSelectPic.Name = "labelSelectPic"
        Me.labelSelectPic.Size = New System.Drawing.Size(131, 12)
        Me.labelSelectPic.TabIndex = 18
        Me.labelSelectPic.Text = "Select a picture: "
        '
        'btnPicInternal
        '
        Me.btnPicInternal.Location = New System.Drawing.Point(258, 96)
        Me.btnPicInternal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPicInternal.Name = "btnPicInternal"
        Me.btnPicInternal.Size = New System.Drawing.Size(135, 26)
        Me.btnPicInternal.TabIndex = 17
        Me.btnPicInternal.Text = "Internal"
        Me.btnPicInternal.UseVisualStyleBackColor = True
        '
        'labelZoom
        '
        Me.labelZoom.AutoSize = True
        Me.labelZoom.Location = New System.Drawing.Point(135, 379)
        Me.labelZoom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelZoom.Name = "labelZoom"
        Me.labelZoom.Size = New System.Drawing.Size(63, 15)
        Me.labelZoom.TabIndex = 16
        Me.labelZoom.Text = "Zoom(%): "
        Me.labelZoom.Visible = False
        '
        'zoomQC
        '
        Me.zoomQC.Location = New System.Drawing.Point(18, 412)
        Me.zoomQC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.zoomQC.Name = "zoomQC"
        Me.zoomQC.Size = New System.Drawing.Size(106, 23)
        Me.zoomQC.TabIndex = 15
        Me.zoomQC.Text = "100"
        Me.zoomQC.Visible = False
        '
        'zoomBC
        '
        Me.zoomBC.Location = New System.Drawing.Point(18, 379)
        Me.zoomBC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.zoomBC.Name = "zoomBC"
        Me.zoomBC.Size = New System.Drawing.Size(106, 23)
        Me.zoomBC.TabIndex = 14
        Me.zoomBC.Text = "100"
        Me.zoomBC.Visible = False
        '
        'zoomPic
        '
        Me.zoomPic.Location = New System.Drawing.Point(18, 345)
        Me.zoomPic.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.zoomPic.Name = "zoomPic"
        Me.zoomPic.Size = New System.Drawing.Size(106, 23)
        Me.zoomPic.TabIndex = 13
        Me.zoomPic.Text = "100"
        Me.ToolTip1.SetToolTip(Me.zoomPic, "This is zoom level when printing picture.")
        Me.zoomPic.Visible = False
        '
        'cmbQCECC
        '
        Me.cmbQCECC.FormattingEnabled = True
        Me.cmbQCECC.Location = New System.Drawing.Point(124, 274)
        Me.cmbQCECC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbQCECC.Name = "cmbQCECC"
        Me.cmbQCECC.Size = New System.Drawing.Size(60, 23)
        Me.cmbQCECC.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cmbQCECC, "QR code ECC type")
        '
        'cmbBCType
        '
        Me.cmbBCType.FormattingEnabled = True
        Me.cmbBCType.Location = New System.Drawing.Point(42, 284)
        Me.cmbBCType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbBCType.Name = "cmbBCType"
        Me.cmbBCType.Size = New System.Drawing.Size(60, 23)
        Me.cmbBCType.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cmbBCType, "Barcode type")
        '
        'pBoxQC
        '
        Me.pBoxQC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBoxQC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pBoxQC.Location = New System.Drawing.Point(115, 168)
        Me.pBoxQC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pBoxQC.Name = "pBoxQC"
        Me.pBoxQC.Size = New System.Drawing.Size(28, 0)
        Me.pBoxQC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pBoxQC.TabIndex = 10
        Me.pBoxQC.TabStop = False
        '
        'BtnGenQC
        '
        Me.BtnGenQC.Location = New System.Drawing.Point(131, 226)
        Me.BtnGenQC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGenQC.Name = "BtnGenQC"
        Me.BtnGenQC.Size = New System.Drawing.Size(88, 26)
        Me.BtnGenQC.TabIndex = 9
        Me.BtnGenQC.Text = "BtnGenQC"
        Me.BtnGenQC.UseVisualStyleBackColor = True
        '
        'BtnGenBC
        '
        Me.BtnGenBC.Location = New System.Drawing.Point(50, 240)
        Me.BtnGenBC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGenBC.Name = "BtnGenBC"
        Me.BtnGenBC.Size = New System.Drawing.Size(88, 26)
        Me.BtnGenBC.TabIndex = 8
        Me.BtnGenBC.Text = "BtnGenBC"
        Me.BtnGenBC.UseVisualStyleBackColor = True
        '
        'pBoxBC
        '
        Me.pBoxBC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pBoxBC.Location = New System.Drawing.Point(117, 119)
        Me.pBoxBC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pBoxBC.Name = "pBoxBC"
        Me.pBoxBC.Size = New System.Drawing.Size(21, 31)
        Me.pBoxBC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pBoxBC.TabIndex = 7
        Me.pBoxBC.TabStop = False
        '
        'labelPicPath
        '
        Me.labelPicPath.AutoSize = True
        Me.labelPicPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelPicPath.ForeColor = System.Drawing.SystemColors.GrayText
        Me.labelPicPath.Location = New System.Drawing.Point(245, 195)
        Me.labelPicPath.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelPicPath.Name = "labelPicPath"
        Me.labelPicPath.Size = New System.Drawing.Size(97, 13)
        Me.labelPicPath.TabIndex = 6
        Me.labelPicPath.Text = "Picture path: (Null)"
        '
        'pBoxPic
        '
        Me.pBoxPic.Location = New System.Drawing.Point(190, 72)
        Me.pBoxPic.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pBoxPic.Name = "pBoxPic"
        Me.pBoxPic.Size = New System.Drawing.Size(28, 31)
        Me.pBoxPic.TabIndex = 5
        Me.pBoxPic.TabStop = False
        '
        'labelSelectOption
        '
        Me.labelSelectOption.AutoSize = True
        Me.labelSelectOption.Location = New System.Drawing.Point(160, 158)
        Me.labelSelectOption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelSelectOption.Name = "labelSelectOption"
        Me.labelSelectOption.Size = New System.Drawing.Size(100, 15)
        Me.labelSelectOption.TabIndex = 4
        Me.labelSelectOption.Text = "labelSelectOption"
        Me.labelSelectOption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textBC
        '
        Me.textBC.Location = New System.Drawing.Point(22, 130)
        Me.textBC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.textBC.Multiline = True
        Me.textBC.Name = "textBC"
        Me.textBC.Size = New System.Drawing.Size(72, 28)
        Me.textBC.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.textBC, "Barcode content")
        '
        'textQC
        '
        Me.textQC.Location = New System.Drawing.Point(103, 69)
        Me.textQC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.textQC.Name = "textQC"
        Me.textQC.Size = New System.Drawing.Size(80, 23)
        Me.textQC.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.textQC, "QR code content")
        '
        'btnPicExternal
        '
        Me.btnPicExternal.Location = New System.Drawing.Point(258, 62)
        Me.btnPicExternal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPicExternal.Name = "btnPicExternal"
        Me.btnPicExternal.Size = New System.Drawing.Size(135, 26)
        Me.btnPicExternal.TabIndex = 1
        Me.btnPicExternal.Text = "External"
        Me.btnPicExternal.UseVisualStyleBackColor = True
        '
        'cmbLs
        '
        Me.cmbLs.FormattingEnabled = True
        Me.cmbLs.Location = New System.Drawing.Point(57, 36)
        Me.cmbLs.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbLs.Name = "cmbLs"
        Me.cmbLs.Size = New System.Drawing.Size(125, 23)
        Me.cmbLs.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbLs, "Line spacing")
        '
        'panelBottom
        '
        Me.panelBottom.Controls.Add(Me.btnReset)
        Me.panelBottom.Controls.Add(Me.btnOK)
        Me.panelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelBottom.Location = New System.Drawing.Point(0, 526)
        Me.panelBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.Size = New System.Drawing.Size(738, 31)
        Me.panelBottom.TabIndex = 23
        '
        'btnReset
        '
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnReset.Location = New System.Drawing.Point(588, 0)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 31)
        Me.btnReset.TabIndex = 7
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnOK.Location = New System.Drawing.Point(663, 0)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 31)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'SpecialOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 557)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.panelLeft)
        Me.Controls.Add(Me.panelRight)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "SpecialOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Special Options"
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.panelLeft.ResumeLayout(False)
        Me.panelLeft.PerformLayout()
        Me.panelRight.ResumeLayout(False)
        Me.panelRight.PerformLayout()
        CType(Me.pBoxQC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBoxBC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pBoxPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelTop As Panel
    Friend WithEvents LabelArrowRight As Label
    Friend WithEvents LabelArrowLeft As Label
    Friend WithEvents LabelCurLineNumber As Label
    Friend WithEvents LabelCurLineTitle As Label
    Friend WithEvents panelLeft As Panel
    Friend WithEvents rbQC As RadioButton
    Friend WithEvents rbBC As RadioButton
    Friend WithEvents rbPic As RadioButton
    Friend WithEvents rbLS As RadioButton
    Friend WithEvents panelRight As Panel
    Friend WithEvents btnPicInternal As Button
    Friend WithEvents labelZoom As Label
    Friend WithEvents zoomQC As TextBox
    Friend WithEvents zoomBC As TextBox
    Friend WithEvents zoomPic As TextBox
    Friend WithEvents cmbQCECC As ComboBox
    Friend WithEvents cmbBCType As ComboBox
    Friend WithEvents pBoxQC As PictureBox
    Friend WithEvents BtnGenQC As Button
    Friend WithEvents BtnGenBC As Button
    Friend WithEvents pBoxBC As PictureBox
    Friend WithEvents labelPicPath As Label
    Friend WithEvents pBoxPic As PictureBox
    Friend WithEvents labelSelectOption As Label
    Friend WithEvents textBC As TextBox
    Friend WithEvents textQC As TextBox
    Friend WithEvents btnPicExternal As Button
    Friend WithEvents cmbLs As ComboBox
    Friend WithEvents labelSelectPic As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents panelBottom As Panel
    Friend WithEvents btnReset As Button
    Friend WithEvents btnOK As Button
End Class
End Namespace
