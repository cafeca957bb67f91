' Keeps two text boxes scrolled together and marks the line under the mouse with a thin line panel
' and a line-number panel. SyncScroll copies the sender's vertical and then horizontal scroll
' position to the other box, then calls UpdateLinePosition with the mouse position relative to the
' sender. UpdateLinePosition moves both panels and stores the line number in module fields. The
' paint handlers DrawLinePanel and DrawLineNumberPanel draw from those fields, so a number shows
' only after an update followed by a repaint.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace ETF4RP
Module ModuleSyncTextbox1n6
    Public Const SB_VERT As Integer = 1
    Public Const SB_HORZ As Integer = 0
    Public Const WM_VSCROLL As Integer = &H115
    Public Const WM_HSCROLL As Integer = &H114
    Public Const SB_THUMBPOSITION As Integer = 4

#Region "Scrollbar Position"

    <DllImport("user32.dll")>
    Public Function SetScrollPos(ByVal hWnd As IntPtr, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
    End Function

    <DllImport("user32.dll")>
    Public Function GetScrollPos(ByVal hwnd As IntPtr, ByVal nBar As Integer) As Integer
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Friend Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

#End Region

    ''' <summary>
    ''' Holds a 1-based line number, or -1 until UpdateLinePosition first finds a line.
    ''' </summary>
    Public currentLineNumber As Integer = -1
    Public currentLineNumberText As String = ""
    Public selectedTextBox As TextBox = Nothing

    ''' <summary>
    ''' Either box may be the sender, and the other one always receives its positions; a sender that
    ''' is not a TextBox does nothing.
    ''' </summary>
    Public Sub SyncScroll(ByVal sender As Object, ByVal e As EventArgs, ByVal form As Form, ByVal tb1 As TextBox, ByVal tb6 As TextBox, ByVal linePanel As Panel, ByVal lineNumberPanel As Panel)
        Dim sourceBox As TextBox = TryCast(sender, TextBox)
        If Not sourceBox Is Nothing Then
            Dim targetBox As TextBox = If(sourceBox Is tb1, tb6, tb1)
            Dim scrollPos As Integer

            scrollPos = GetScrollPos(sourceBox.Handle, SB_VERT)
            SetScrollPos(targetBox.Handle, SB_VERT, scrollPos, True)
            ' The wParam holds SB_THUMBPOSITION in the low word and the position in the high word:
            ' position 3 gives 4 Or 196608, which is 196612.
            SendMessage(targetBox.Handle, WM_VSCROLL, SB_THUMBPOSITION Or scrollPos << 16, 0)

            scrollPos = GetScrollPos(sourceBox.Handle, SB_HORZ)
            SetScrollPos(targetBox.Handle, SB_HORZ, scrollPos, True)
            SendMessage(targetBox.Handle, WM_HSCROLL, SB_THUMBPOSITION Or scrollPos << 16, 0)

            ' Update current line if in a TextBox
            UpdateLinePosition(sourceBox.PointToClient(Control.MousePosition), form, sourceBox, linePanel, lineNumberPanel)
        End If
    End Sub

    Public Sub UpdateLinePosition(ByVal mousePos As Point, ByVal form As Form, ByVal textBox As TextBox, ByVal linePanel As Panel, ByVal lineNumberPanel As Panel)
        If Not textBox Is Nothing Then
            ' Calculate the line number for updating the highlight
            Dim textBoxPointInScreen As Point = textBox.PointToScreen(Point.Empty)
            Dim textBoxPointToForm As Point = form.PointToClient(textBoxPointInScreen)

            ' Get the current scroll offset of the TextBox
            Dim scrollPos As Integer
            scrollPos = GetScrollPos(textBox.Handle, SB_VERT)

            Dim pointInTextBox As New Point(mousePos.X, mousePos.Y + scrollPos - textBox.AutoScrollOffset.Y)
            Dim charIndex As Integer = textBox.GetCharIndexFromPosition(pointInTextBox)
            ' Counts the LF characters before the character index, so CR LF text works. In "ab" CR
            ' LF "cd", index 5 covers one LF and gives line index 1.
            Dim lineIndex As Integer = textBox.Text.Take(charIndex).Count(Function(c) c = ControlChars.Lf)
            ' Out of range, only the number panel is hidden, and the line panel stays where it
            ' last was.
            If lineIndex >= 0 AndAlso lineIndex < textBox.Lines.Length Then
                ' Calculate the Y coordinate of the line in the TextBox
                Dim charIndexInLine As Integer = textBox.GetFirstCharIndexFromLine(lineIndex)
                Dim posXY As Point = textBox.GetPositionFromCharIndex(charIndexInLine)
                Dim posXYToScreen As Point = textBox.PointToScreen(posXY)
                Dim posXYToForm = form.PointToClient(posXYToScreen)
                ' Update the line position using instance members
                linePanel.Top = posXYToForm.Y + textBox.Font.Height - 1
                ' Makes the panel 5 pixels wider than the form's client area, so it spans the
                ' whole width.
                linePanel.Width = form.ClientSize.Width + 5
                linePanel.Visible = True

                ' Update line number
                currentLineNumber = lineIndex + 1 ' Line numbers in the TextBox start from 1
                currentLineNumberText = (lineIndex + 1).ToString.PadLeft(3)
                ' Sets the number panel's bottom edge one pixel below the line panel's top, so the
                ' two overlap.
                lineNumberPanel.Location = New Point(linePanel.Left, linePanel.Top - lineNumberPanel.Height + 1)
                lineNumberPanel.Visible = True
            Else
                lineNumberPanel.Visible = False
            End If

        End If
    End Sub

    Public Sub DrawLinePanel(ByVal sender As Object, ByVal e As PaintEventArgs, ByVal lineColor As Color)
        ' Draw the top border in the panel
        Using pen As New Pen(lineColor, 1)
            e.Graphics.DrawLine(pen, 0, 0, DirectCast(sender, Panel).Width, 0)
        End Using
    End Sub

    ''' <summary>
    ''' Draws the text last stored by UpdateLinePosition, centred vertically in the given size.
    ''' </summary>
    Public Sub DrawLineNumberPanel(ByVal e As PaintEventArgs, ByVal font As Font, ByVal foreColor As Color, ByVal size As Size)
        ' Draw the current line number
        TextRenderer.DrawText(e.Graphics, currentLineNumberText, font,
                          New Rectangle(0, 0, size.Width, size.Height),
                          foreColor, TextFormatFlags.VerticalCenter)
    End Sub

End Module
End Namespace
