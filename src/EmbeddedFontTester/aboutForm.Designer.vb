Namespace EmbeddedFontTester
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class aboutForm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rtBoxChangelog = New System.Windows.Forms.RichTextBox()
        Me.rtBoxAbout = New System.Windows.Forms.RichTextBox()
        Me.btnCheckUpdate = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.rtBoxChangelog, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.rtBoxAbout, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckUpdate, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(405, 370)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'rtBoxChangelog
        '
        Me.rtBoxChangelog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtBoxChangelog.Location = New System.Drawing.Point(3, 169)
        Me.rtBoxChangelog.Name = "rtBoxChangelog"
        Me.rtBoxChangelog.Size = New System.Drawing.Size(399, 198)
        Me.rtBoxChangelog.TabIndex = 2
        Me.rtBoxChangelog.Text = ""
        '
        'rtBoxAbout
        '
        Me.rtBoxAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtBoxAbout.Location = New System.Drawing.Point(3, 3)
        Me.rtBoxAbout.Name = "rtBoxAbout"
        Me.rtBoxAbout.Size = New System.Drawing.Size(399, 130)
        Me.rtBoxAbout.TabIndex = 0
        Me.rtBoxAbout.Text = ""
        '
        'btnCheckUpdate
        '
        Me.btnCheckUpdate.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCheckUpdate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckUpdate.ForeColor = System.Drawing.Color.Black
        Me.btnCheckUpdate.Location = New System.Drawing.Point(3, 139)
        Me.btnCheckUpdate.Name = "btnCheckUpdate"
        Me.btnCheckUpdate.Size = New System.Drawing.Size(94, 24)
        Me.btnCheckUpdate.TabIndex = 1
        Me.btnCheckUpdate.Text = "Check update"
        Me.btnCheckUpdate.UseVisualStyleBackColor = True
        '
        'aboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 370)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "aboutForm"
        Me.Text = "About"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents rtBoxChangelog As RichTextBox
    Friend WithEvents rtBoxAbout As RichTextBox
    Friend WithEvents btnCheckUpdate As Button
End Class
End Namespace
