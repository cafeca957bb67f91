Namespace EmbeddedFontTester
Module ModuleUI

    ''' <summary>
    ''' Measured pixel widths keyed by line text, shared by both text boxes. Entries hold raw widths
    ''' and are compared with the current limit on each lookup; the cache is emptied whenever either
    ''' box's text or size changes.
    ''' </summary>
    Private lineWidthCache As New Dictionary(Of String, Single)

    ''' <summary>
    ''' Both boxes get the same font, so a cached width measured for a line in one box is also right
    ''' for the same line in the other.
    ''' </summary>
    Public Sub InitializeDynamicScrollBars(frm As Form1)
        frm.TextBox1.Font = New Font("Consolas", 9)
        frm.TextBox6.Font = New Font("Consolas", 9)

        ConfigureTextBox(frm.TextBox1)
        ConfigureTextBox(frm.TextBox6)

        ' Each repaint recomputes the scroll bars as well, so they follow changes that raise no
        ' TextChanged or SizeChanged event.
        AddHandler frm.TextBox1.Paint, AddressOf HandlePaint
        AddHandler frm.TextBox6.Paint, AddressOf HandlePaint
    End Sub

    Private Sub ConfigureTextBox(tb As TextBox)
        tb.ScrollBars = ScrollBars.None
        tb.WordWrap = False
        tb.Multiline = True

        ' On the UI thread the update runs at once, before the cache is cleared; from another
        ' thread it is queued and runs after the clear.
        AddHandler tb.TextChanged, Sub()
                                       BeginInvokeIfNeeded(tb, Sub() UpdateScrollBars(tb))
                                       lineWidthCache.Clear()
                                   End Sub

        AddHandler tb.SizeChanged, Sub()
                                       BeginInvokeIfNeeded(tb, Sub() UpdateScrollBars(tb))
                                       lineWidthCache.Clear()
                                   End Sub
    End Sub

    Private Sub HandlePaint(sender As Object, e As PaintEventArgs)
        UpdateScrollBars(CType(sender, TextBox))
    End Sub

    Private Sub UpdateScrollBars(tb As TextBox)
        ' Measuring needs a live control, and hidden boxes keep their current bars.
        If tb.IsDisposed OrElse Not tb.Visible Then Return

        Dim availableWidth = tb.ClientSize.Width
        Dim availableHeight = tb.ClientSize.Height

        Dim vNeed = CalculateVerticalNeed(tb, availableHeight)
        Dim hNeed = False

        ' A vertical bar narrows the width left for text, so it is subtracted before the
        ' horizontal test.
        If vNeed Then availableWidth -= SystemInformation.VerticalScrollBarWidth
        hNeed = CheckHorizontalNeed(tb, availableWidth)

        If hNeed Then
            availableHeight -= SystemInformation.HorizontalScrollBarHeight
            vNeed = CalculateVerticalNeed(tb, availableHeight)
        End If

        ' Batches the layout caused by changing the ScrollBars property.
        tb.SuspendLayout()
        tb.ScrollBars = GetFinalScrollType(vNeed, hNeed)
        tb.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Line height comes from measuring one glyph and is multiplied by the line count. Empty text
    ''' has zero lines and never needs a vertical bar.
    ''' </summary>
    Private Function CalculateVerticalNeed(tb As TextBox, availableHeight As Integer) As Boolean
        Using g = tb.CreateGraphics
            Dim lineHeight = TextRenderer.MeasureText(g, "A", tb.Font).Height
            Return (lineHeight * tb.Lines.Length) > availableHeight
        End Using
    End Function

    ''' <summary>
    ''' Any stops at the first line wider than maxWidth. Lines not yet cached are measured once with
    ''' this Graphics and stored for later calls.
    ''' </summary>
    Private Function CheckHorizontalNeed(tb As TextBox, maxWidth As Integer) As Boolean
        Using g = tb.CreateGraphics
            Return tb.Lines.Any(Function(line)
                                    If lineWidthCache.ContainsKey(line) Then
                                        Return lineWidthCache(line) > maxWidth
                                    Else
                                        Dim lineSize = TextRenderer.MeasureText(g, line, tb.Font)
                                        lineWidthCache(line) = lineSize.Width
                                        Return lineSize.Width > maxWidth
                                    End If
                                End Function)
        End Using
    End Function

    Private Function GetFinalScrollType(vertical As Boolean, horizontal As Boolean) As ScrollBars
        If vertical AndAlso horizontal Then
            Return ScrollBars.Both
        ElseIf vertical Then
            Return ScrollBars.Vertical
        ElseIf horizontal Then
            Return ScrollBars.Horizontal
        Else
            Return ScrollBars.None
        End If
    End Function

    ''' <summary>
    ''' BeginInvoke queues the action on the control's thread. The control may be disposed before it
    ''' runs, hence the check. On the owning thread the action runs synchronously.
    ''' </summary>
    Private Sub BeginInvokeIfNeeded(tb As Control, action As Action)
        If tb.InvokeRequired Then
            tb.BeginInvoke(New Action(Sub()
                                          If Not tb.IsDisposed Then
                                              action.Invoke()
                                          End If
                                      End Sub))
        Else
            action.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Works on the default Form1 instance and places the arrow image to the right of the button
    ''' text.
    ''' </summary>
    Public Sub CustomizeButtonHelpAppearance()
        With Form1
            .btnHelp.TextImageRelation = TextImageRelation.TextBeforeImage
            .btnHelp.Image = CommonFunctions.CreateSolidArrow()
            .btnHelp.ImageAlign = ContentAlignment.MiddleRight
            .btnHelp.Padding = New Padding(7, 0, 5, 0)
        End With
    End Sub

    ''' <summary>
    ''' Converts through screen coordinates so the result is in Form1 client coordinates, however
    ''' deeply Panel2 is nested. The settings label lines up with Panel2's left edge, 2 pixels below
    ''' its bottom.
    ''' </summary>
    Public Sub UpdateLinkLabelResetPositions()
        Dim splitterInScreen As Point = Form1.SplitContainer1.Panel2.PointToScreen(Point.Empty)
        Dim splitterInClient As Point = Form1.PointToClient(splitterInScreen)

        Dim rect2Screen = Form1.SplitContainer1.Panel2.RectangleToScreen(Form1.SplitContainer1.Panel2.ClientRectangle)
        Dim rect2Client = Form1.RectangleToClient(rect2Screen)

        Dim newX As Integer = splitterInClient.X
        Dim newY As Integer = rect2Client.Bottom + 2

        Form1.LabelSettings.Left = newX
        ' LabelSettings.Left is set first because the reset link is placed from its Right,
        ' overlapping it by 2 pixels.
        Form1.LinkLabelReset.Left = Form1.LabelSettings.Right - 2

        Form1.LabelSettings.Top = newY
        Form1.LinkLabelReset.Top = newY
    End Sub

    Public Sub UpdateOnSplitterMove(sender As Object, e As SplitterEventArgs)
        UpdateLinkLabelResetPositions()
    End Sub

    Public Sub UpdateOnPanelResize(sender As Object, e As EventArgs)
        UpdateLinkLabelResetPositions()
    End Sub

    Public Sub UpdateOnResize(sender As Object, e As EventArgs)
        UpdateLinkLabelResetPositions()
    End Sub
    ''' <summary>
    ''' The margin box under the mouse, or Nothing; the Resize handler uses it to decide whether the
    ''' label must be moved.
    ''' </summary>
    Private currentHoverBox As TextBox = Nothing
    Private tipLabel As Label = Nothing
    Private WithEvents formInstance As Form = Nothing

    ''' <summary>
    ''' The form is kept so the label position can be converted into its client coordinates.
    ''' </summary>
    Public Sub InitializeMarginTooltips(form As Form1)
        formInstance = form
        tipLabel = form.labelMarginTooltip
        tipLabel.Visible = False
        tipLabel.AutoSize = True
        Dim marginBoxes = New TextBox() {form.tbMarginTop, form.tbMarginBottom, form.tbMarginLeft, form.tbMarginRight}
        For Each tb In marginBoxes
            AddHandler tb.MouseEnter, AddressOf TextBox_MouseEnter
            AddHandler tb.MouseLeave, AddressOf TextBox_MouseLeave
        Next
        AddHandler form.Resize, AddressOf Form_Resize
    End Sub

    Private Sub TextBox_MouseEnter(sender As Object, e As EventArgs)
        currentHoverBox = CType(sender, TextBox)
        UpdateTooltipDisplay()
    End Sub

    Private Sub TextBox_MouseLeave(sender As Object, e As EventArgs)
        currentHoverBox = Nothing
        tipLabel.Visible = False
    End Sub

    Private Sub Form_Resize(sender As Object, e As EventArgs)
        If currentHoverBox IsNot Nothing Then
            UpdateTooltipDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Puts the label 3 pixels below the hovered box's bottom-left corner. It needs currentHoverBox
    ''' to be set, which both callers ensure.
    ''' </summary>
    Private Sub UpdateTooltipDisplay()
        tipLabel.Text = GetDirectionText(currentHoverBox.Name)
        Dim screenPos = currentHoverBox.PointToScreen(New Point(0, currentHoverBox.Height))
        Dim clientPos = formInstance.PointToClient(screenPos)
        tipLabel.Location = New Point(clientPos.X, clientPos.Y + 3)
        tipLabel.Visible = True
    End Sub

    ''' <summary>
    ''' Any name other than the four margin boxes gives an empty label text.
    ''' </summary>
    Private Function GetDirectionText(name As String) As String
        Select Case name
            Case "tbMarginTop" : Return "Top"
            Case "tbMarginBottom" : Return "Bottom"
            Case "tbMarginLeft" : Return "Left"
            Case "tbMarginRight" : Return "Right"
            Case Else : Return ""
        End Select
    End Function


End Module
End Namespace
