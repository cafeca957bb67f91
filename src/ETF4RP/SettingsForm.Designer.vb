Namespace ETF4RP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.LabelCurLineText = New System.Windows.Forms.Label()
        Me.LabelCurLineTitle = New System.Windows.Forms.Label()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.LabelArrowRight = New System.Windows.Forms.Label()
        Me.LabelArrowLeft = New System.Windows.Forms.Label()
        Me.LabelCurLineNumber = New System.Windows.Forms.Label()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(118, 119)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(123, 23)
        Me.ComboBox3.TabIndex = 10
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(20, 119)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(97, 23)
        Me.ComboBox2.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 90)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Font Setting:"
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(20, 157)
        Me.OKButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(58, 32)
        Me.OKButton.TabIndex = 12
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'LabelCurLineText
        '
        Me.LabelCurLineText.AutoSize = True
        Me.LabelCurLineText.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurLineText.ForeColor = System.Drawing.Color.ForestGreen
        Me.LabelCurLineText.Location = New System.Drawing.Point(56, 41)
        Me.LabelCurLineText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurLineText.Name = "LabelCurLineText"
        Me.LabelCurLineText.Size = New System.Drawing.Size(119, 15)
        Me.LabelCurLineText.TabIndex = 13
        Me.LabelCurLineText.Text = "LabelCurLineText"
        '
        'LabelCurLineTitle
        '
        Me.LabelCurLineTitle.AutoSize = True
        Me.LabelCurLineTitle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurLineTitle.Location = New System.Drawing.Point(54, 11)
        Me.LabelCurLineTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurLineTitle.Name = "LabelCurLineTitle"
        Me.LabelCurLineTitle.Size = New System.Drawing.Size(102, 18)
        Me.LabelCurLineTitle.TabIndex = 14
        Me.LabelCurLineTitle.Text = "Current Line:"
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.PanelTop.Controls.Add(Me.LabelArrowRight)
        Me.PanelTop.Controls.Add(Me.LabelArrowLeft)
        Me.PanelTop.Controls.Add(Me.LabelCurLineNumber)
        Me.PanelTop.Controls.Add(Me.LabelCurLineTitle)
        Me.PanelTop.Controls.Add(Me.LabelCurLineText)
        Me.PanelTop.Location = New System.Drawing.Point(-2, 0)
        Me.PanelTop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(442, 75)
        Me.PanelTop.TabIndex = 15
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
        Me.LabelCurLineNumber.Location = New System.Drawing.Point(158, 12)
        Me.LabelCurLineNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurLineNumber.Name = "LabelCurLineNumber"
        Me.LabelCurLineNumber.Size = New System.Drawing.Size(133, 15)
        Me.LabelCurLineNumber.TabIndex = 15
        Me.LabelCurLineNumber.Text = "LabelCurLineNumber"
        '
        'SettingsForm
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 206)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "SettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Font Settings"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKButton As Button
    Friend WithEvents LabelCurLineText As Label
    Friend WithEvents LabelCurLineTitle As Label
    Friend WithEvents PanelTop As Panel
    Friend WithEvents LabelCurLineNumber As Label
    Friend WithEvents LabelArrowLeft As Label
    Friend WithEvents LabelArrowRight As Label
End Class
End Namespace
