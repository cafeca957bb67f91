Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Drawing.Text
Imports System.Net
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing


Namespace ETF4RP
Public Class Form1
    Private isLineChanged = False
    Private prevScrollPos As Integer
    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function GetDlgItem(ByVal hDlg As IntPtr, ByVal nIDDlgItem As Integer) As IntPtr


    End Function
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    End Function
    Private selectedTextBox As TextBox = Nothing
    Private WithEvents txtContextMenu As ContextMenuStrip = New ContextMenuStrip()
    Dim previousLines1 As String() = Array.Empty(Of String)()
    Private Const MAX_HISTORY As Integer = 50

    ''' <summary>
    ''' The top of undoStack is the text of the last recorded snapshot.
    ''' </summary>
    Private undoStack As Stack(Of String) = New Stack(Of String)()
    Private redoStack As Stack(Of String) = New Stack(Of String)()
    Private isTextChanging As Boolean = False
    Private isFormLoaded As Boolean = False
    Private lastText As String = ""
    Private periodicCall As System.Threading.Timer
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage_SetRedraw(ByVal hWnd As IntPtr, ByVal msg As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Bool)> ByVal wParam As Boolean, ByVal lParam As IntPtr) As Integer


    End Function
    Private Const WM_SETREDRAW As Integer = &HB
    Private isPictureSelected As Boolean = False
    Dim OldTextBox1Text As String = ""
    Private isTextBox1Editing As Boolean = True

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize UI
        InitializeDynamicScrollBars(Me)
        CustomizeButtonHelpAppearance()

        ' Initialize Help context menu
        InitializeContextMenuHelp()

        ' Lets Form1_KeyDown see Ctrl+S, Ctrl+O and Ctrl+N while a text box has focus.
        Me.KeyPreview = True
        ' Initializes the history tracking system
        AddHandler historyTimer.Tick, AddressOf HistoryTimer_Tick
        AddHandler TextBox1.TextChanged, AddressOf SyncScrollHandler
        AddHandler TextBox6.TextChanged, AddressOf SyncScrollHandler
        AddHandler TextBox1.MouseDown, AddressOf TextBox_MouseDown
        AddHandler TextBox6.MouseDown, AddressOf TextBox_MouseDown
        AddHandler TextBox1.MouseMove, AddressOf TextBox_MouseMove
        AddHandler TextBox6.MouseMove, AddressOf TextBox_MouseMove
        AddHandler TextBox1.KeyPress, AddressOf TextBox1_KeyPress
        AddHandler TextBox6.KeyPress, AddressOf TextBox6_KeyPress
        AddHandler TextBox1.MouseWheel, AddressOf SyncScrollHandler
        AddHandler TextBox6.MouseWheel, AddressOf SyncScrollHandler
        AddHandler linePanel.Paint, AddressOf LinePanel_Paint
        ' Add event handlers
        AddHandler SplitContainer1.SplitterMoved, AddressOf UpdateOnSplitterMove
        AddHandler SplitContainer1.Panel2.SizeChanged, AddressOf UpdateOnPanelResize
        AddHandler Me.Resize, AddressOf UpdateOnResize
        UpdateLinkLabelResetPositions()
        linePanel.BackColor = BlendWithWhite(SystemColors.Highlight, 0.35F)
        linePanel.Height = 1
        ' Center the form on the primary screen
        Dim screenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim screenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Dim formWidth As Integer = Me.Width
        Dim formHeight As Integer = Me.Height
        ' Example: a 1920x1040 work area and a 600x700 form give location (660, 170).
        Me.Location = New Point(CInt((screenWidth - formWidth) / 2), CInt((screenHeight - formHeight) / 2))
        Dim objectHandle As IntPtr
        objectHandle = GetDlgItem(TextBox1.Handle, 0)
        Const WM_VSCROLL As Integer = &H115
        prevScrollPos = SendMessage(objectHandle, WM_VSCROLL, 0, 0)   ' Send a WM_VSCROLL message
        LoadFilteredPrinters()
        LoadAllControlsSettings(Me)
        appVer.Text = "25.04"

        currentFirst.Text = "0"
        SettingLineChangeTo.Text = ""
        ' Runs after LoadAllControlsSettings, so an ID already present in userID is kept. A new
        ' one is generated only when it is empty.
        userID.Text = If(Not String.IsNullOrEmpty(userID.Text), userID.Text, GenerateRandomString())

        ' Due time 1000 ms with period -1 fires TimerTick once on a thread-pool thread. The field
        ' keeps the timer referenced, so it is not collected before it fires.
        periodicCall = New System.Threading.Timer(AddressOf TimerTick, Nothing, 1000, -1) ' Disable periodic calling

        isFormLoaded = True
        ' Matches isTextBox1Editing = True: the content box starts editable and the settings box
        ' starts locked.
        TextBox6.ReadOnly = True
        TextBox1CtxMenu()
        ' Seeds the diff snapshot from TextBox1's current content, so the first edit is compared
        ' against it and not against an empty array.
        previousLines1 = TextBox1.Lines
        ' The loaded (or empty) text is the first history entry, so undo can return to it.
        UpdateHistory(TextBox1.Text)
        lastText = TextBox1.Text
        linePanel.Visible = False
        lineNumberPanel.Visible = False
        InitializeMarginTooltips(Me)
    End Sub



    ''' <summary>
    ''' Holds control values grouped by control type, plus the selected printer name.
    ''' </summary>
    <Serializable>
    Public Class ControlSettings
        Public TextBoxSettings As New Dictionary(Of String, String)
        Public ComboBoxSettings As New Dictionary(Of String, Integer)
        Public CheckBoxSettings As New Dictionary(Of String, Boolean)
        Public CmbPrintersSelectedName As String = "" ' Printer name
    End Class
    ''' <summary>
    ''' Matching is exact and case-sensitive on the installed printer name.
    ''' </summary>
    Private Sub LoadFilteredPrinters()
        ' Clear the dropdown first (in case it's already populated)
        CmbPrinters.Items.Clear()

        ' Define blacklist of printers to filter out
        Dim printerBlacklist As New List(Of String) From {
            "Microsoft XPS Document Writer",
            "Microsoft Print to PDF",
            "Fax",
            "AnyDesk Printer"
        }

        ' Enumerate installed printers and filter them
        For Each printerName As String In PrinterSettings.InstalledPrinters
            ' Skip printers in the blacklist
            If printerBlacklist.Contains(printerName) Then
                Continue For
            End If

            ' Add the printer to the dropdown
            CmbPrinters.Items.Add(printerName)
        Next
    End Sub
    Private Sub TextBox1CtxMenu()
        ' Create new context menu items for TextBox1
        Dim CtxMenuUndo As New ToolStripMenuItem("Undo")
        Dim CtxMenuRedo As New ToolStripMenuItem("Redo")
        Dim CtxMenuSep1 As New ToolStripSeparator()
        Dim CtxMenuNew As New ToolStripMenuItem("New")
        Dim CtxMenuSave As New ToolStripMenuItem("Save")
        Dim CtxMenuSaveAs As New ToolStripMenuItem("Save As")
        Dim CtxMenuLoad As New ToolStripMenuItem("Load")

        ' Add these items to the context menu
        txtContextMenu.Items.AddRange(New ToolStripItem() {CtxMenuUndo, CtxMenuRedo, CtxMenuSep1, CtxMenuNew, CtxMenuSave, CtxMenuSaveAs, CtxMenuLoad})

        ' Add the context menu to TextBox1
        TextBox1.ContextMenuStrip = Me.txtContextMenu

        ' Handle context menu item click events
        AddHandler CtxMenuSave.Click, AddressOf Me.btnSave_Click
        AddHandler CtxMenuSaveAs.Click, AddressOf Me.btnSaveAs_Click
        AddHandler CtxMenuLoad.Click, AddressOf Me.btnLoad_Click
        AddHandler CtxMenuUndo.Click, AddressOf Me.btnUndo_Click
        AddHandler CtxMenuRedo.Click, AddressOf Me.btnRedo_Click
        AddHandler CtxMenuNew.Click, AddressOf Me.btnNew_Click

    End Sub




    Private Sub TextBox_MouseDown(sender As Object, e As MouseEventArgs)
        selectedTextBox = CType(sender, TextBox)
        UpdateLinePosition(e.Location, Me, selectedTextBox, linePanel, lineNumberPanel)
    End Sub
    Private Sub TextBox_MouseMove(sender As Object, e As MouseEventArgs)
        If selectedTextBox IsNot Nothing Then
            UpdateLinePosition(e.Location, Me, selectedTextBox, linePanel, lineNumberPanel)
        End If
    End Sub
    ''' <summary>
    ''' Keeps TextBox6 one setting line per TextBox1 line. The first differing line is taken as
    ''' where lines were inserted or removed. Example: ["a","b","c"] to ["a","x","b","c"] differs at
    ''' index 1, so one "default" is inserted at index 1 of the settings.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If Not IsLineLengthValid(TextBox1.Text) Then
            MessageBox.Show("Line length cannot exceed 80 characters (CJK characters count as two)")
            ' Undo raises TextChanged again, so this handler re-runs on the reverted text.
            ' previousLines1 was not updated on the rejected pass, so the re-run diffs against the
            ' last accepted lines.
            TextBox1.Undo()
            Exit Sub
        End If
        ' Restarting the timer debounces history. A snapshot is taken only after 1000 ms with no
        ' further change.
        historyTimer.Stop()
        historyTimer.Start()
        ' Get texts and lines
        Dim textBox1Lines() As String = TextBox1.Lines
        Dim textBox6Lines() As String = TextBox6.Lines
        Dim updatedTextBox6Lines As New List(Of String)(textBox6Lines)

        ' Find what changed using previousLines array
        Dim modificationIndex As Integer = -1
        Dim minLength As Integer = Math.Min(previousLines1.Length, textBox1Lines.Length)

        ' Find index of first changed line
        For i As Integer = 0 To minLength - 1
            If textBox1Lines(i) <> previousLines1(i) Then
                modificationIndex = i
                Exit For
            End If
        Next

        ' If no changes found but length differs, select appropriate index
        If modificationIndex = -1 AndAlso previousLines1.Length <> textBox1Lines.Length Then
            ' All shared lines match, so the change is at the end. Example: 3 old lines and 4 new
            ' gives index 3, an append.
            modificationIndex = minLength
        End If

        ' Only proceed if we found a change
        If modificationIndex <> -1 Then
            Dim oldLinesCount As Integer = previousLines1.Length
            Dim newLinesCount As Integer = textBox1Lines.Length

            If newLinesCount > oldLinesCount Then
                ' Lines were added
                Dim linesAdded As Integer = newLinesCount - oldLinesCount
                updatedTextBox6Lines.InsertRange(modificationIndex, Enumerable.Repeat("default", linesAdded))

            ElseIf newLinesCount < oldLinesCount Then
                ' Lines were removed
                Dim linesRemoved As Integer = oldLinesCount - newLinesCount

                ' Make sure we don't try to remove beyond our list bounds
                If modificationIndex + linesRemoved <= updatedTextBox6Lines.Count Then
                    updatedTextBox6Lines.RemoveRange(modificationIndex, linesRemoved)
                ElseIf modificationIndex < updatedTextBox6Lines.Count Then
                    ' We don't have enough lines to remove, so remove what we can
                    updatedTextBox6Lines.RemoveRange(modificationIndex, updatedTextBox6Lines.Count - modificationIndex)
                End If
            End If
        End If

        ' Update TextBox6 with modified lines
        TextBox6.Lines = updatedTextBox6Lines.ToArray()

        ' Update our reference array for next comparison
        previousLines1 = textBox1Lines
    End Sub

    ''' <summary>
    ''' Runs before the focused TextBox handles keys, so Ctrl+Z and Ctrl+Y use this form's history
    ''' instead of the TextBox's single-step undo. Returning True stops further handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Control Or Keys.Y
                btnRedo.PerformClick()
                Return True
            Case Keys.Control Or Keys.Z
                btnUndo.PerformClick()
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Stopped first so each typing pause records at most one snapshot.
    ''' </summary>
    Private Sub HistoryTimer_Tick(sender As Object, e As EventArgs)
        historyTimer.Stop()

        ' Only record history if text has actually changed
        If lastText <> TextBox1.Text Then
            ' Add current state to undo stack
            UpdateHistory(TextBox1.Text)
            lastText = TextBox1.Text

            ' Clear redo stack when new text is entered
            redoStack.Clear()
            UpdateButtonStates()
        End If
    End Sub

    ''' <summary>
    ''' The top of undoStack is always the latest recorded text. Equal consecutive entries are
    ''' skipped.
    ''' </summary>
    Private Sub UpdateHistory(newText As String)
        ' Do not add duplicate entries to undo stack
        If undoStack.Count = 0 OrElse undoStack.Peek() <> newText Then
            ' Keep history under limit
            If undoStack.Count >= MAX_HISTORY Then
                ' A Stack enumerates newest first, so the last list item is the oldest. Rebuilding
                ' from the reversed list pushes oldest first, which leaves the newest on top. At
                ' 50 entries one is dropped before the push, so the count stays at 50.
                Dim list = New List(Of String)(undoStack)
                list.RemoveAt(list.Count - 1)  ' Remove oldest entry
                undoStack = New Stack(Of String)(list.AsEnumerable().Reverse())
            End If

            undoStack.Push(newText)
        End If
    End Sub

    Private Sub UpdateButtonStates()
        ' The top entry is the current state, not an undo step. Undo needs a second entry, and the
        ' label shows Count - 1 as the number of steps.
        btnUndo.Enabled = undoStack.Count > 1  ' We need at least 2 entries for an undo
        btnRedo.Enabled = redoStack.Count > 0

        ' Update status display
        statusLabelHistoryCount.Text = $"History: {undoStack.Count - 1}/{MAX_HISTORY}"
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            TextBox1.SelectedText = vbCrLf
        End If

        If e.KeyChar = ChrW(Keys.Return) Then
            isLineChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Runs off the UI thread, so changes to the form go through Invoke.
    ''' </summary>
    Private Sub TimerTick(state As Object)
        If Not IsNetworkAvailable() Then
            If Me.InvokeRequired Then
                Me.Invoke(Sub() Me.Enabled = False)
            Else
                Me.Enabled = False
            End If

            MessageBox.Show("An error occurred. Network connection could not be established. The program will now exit.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Dim exitThread As New Thread(AddressOf DelayedExit)
            exitThread.Start()
        End If
    End Sub
    ''' <summary>
    ''' Runs on its own thread. The sleep gives the pause before exit, and Application.Exit is
    ''' marshalled to the UI thread.
    ''' </summary>
    Private Sub DelayedExit()
        Thread.Sleep(500)

        If Me.InvokeRequired Then
            Me.Invoke(Sub() Application.Exit())
        Else
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Runs every 50 ms. TextBox6 is used whenever TextBox1 lacks focus, so focusedBox is never
    ''' Nothing. The line shown is 1-based.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Get the focused TextBox
        Dim focusedBox As TextBox = If(TextBox1.Focused, TextBox1, TextBox6)

        If focusedBox IsNot Nothing Then
            ' Retrieve the ToolStripStatusLabel updates
            Dim statusLabel As ToolStripStatusLabel = TryCast(StatusStrip1.Items("statusLabelCurrentline"), ToolStripStatusLabel)
            If statusLabel IsNot Nothing Then
                statusLabel.Text = $"Current line: {GetCursorLineInTextBox(focusedBox)}"
            End If
        End If
    End Sub

    Private Sub SpecialOptionsForm_OptionSelected(ByVal sender As Object, ByVal EventArgs As EventArgs)
        Dim choice As String = DirectCast(sender, SpecialOptionsForm).selectedOption
        If choice = "Select a picture" Then
            Me.isPictureSelected = True
        End If
    End Sub
    ''' <summary>
    ''' The link text is the editing state. Exactly one of TextBox1 and TextBox6 is writable at a
    ''' time.
    ''' </summary>
    Private Sub LinkLabelEditing_Click(sender As Object, e As EventArgs) Handles LinkLabelEditing.Click
        If Me.LinkLabelEditing.Text = "Finish Editing" Then
            Me.LinkLabelEditing.Text = "Resume Editing"
            Me.TextBox1.ReadOnly = True
            Me.TextBox6.ReadOnly = False
            Me.isTextBox1Editing = False
        Else
            Me.LinkLabelEditing.Text = "Finish Editing"
            Me.TextBox1.ReadOnly = False
            Me.TextBox6.ReadOnly = True
            Me.isTextBox1Editing = True
        End If
    End Sub
    ''' <summary>
    ''' Settings are reachable only while content editing is finished, so line counts cannot shift
    ''' under an open settings window.
    ''' </summary>
    Public Sub TextBox6_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox6.MouseClick
        If Me.isTextBox1Editing Then
            Me.TextBox6.ReadOnly = True
            MessageBox.Show("Only when you finish editing the text in Content box can you set the font/picture/barcode/QR code in Settings box.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            PopSettingsWindow()
        End If
    End Sub
    ''' <summary>
    ''' SettingLineChangeTo must be empty or hold an integer, since Integer.Parse throws otherwise.
    ''' Line numbers are 1-based, and an out-of-range value is cleared.
    ''' </summary>
    Public Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Me.SettingLineChangeTo.Text <> "" Then
            Dim targetLine As Integer = Integer.Parse(Me.SettingLineChangeTo.Text)

            ' Validate the target line number
            If targetLine > 0 AndAlso targetLine <= Me.TextBox6.Lines.Length Then
                ' Calculate the character index of the first character on the target line
                Dim charIndex As Integer = Me.TextBox6.GetFirstCharIndexFromLine(targetLine - 1)

                ' Set the caret to the first character of the target line
                Me.TextBox6.SelectionStart = charIndex

                ' Scroll the text box so the caret is visible
                Me.TextBox6.ScrollToCaret()

                ' Pop up the settings window for the specified line
                PopSettingsWindow()
            Else
                ' Handle invalid line number
                Me.SettingLineChangeTo.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A 1-based line number comes from SettingLineChangeTo if set, otherwise from the caret in
    ''' TextBox6. An empty content line opens the special options window instead of font settings.
    ''' Out-of-range numbers do nothing.
    ''' </summary>
    Public Sub PopSettingsWindow()
        Dim targetLine As Integer

        ' Check if SettingLineChangeTo.Text is not empty
        If Me.SettingLineChangeTo.Text <> "" Then
            targetLine = Integer.Parse(Me.SettingLineChangeTo.Text)
        Else
            ' Get the current line number from TextBox6
            targetLine = GetCursorLineInTextBox(Me.TextBox6)
        End If

        ' Ensure the target line number is valid
        If targetLine > 0 AndAlso targetLine <= Me.TextBox1.Lines.Length Then
            Dim contentLine As String = Me.TextBox1.Lines(targetLine - 1)
            ' Check if the corresponding line in TextBox1 is empty
            If String.IsNullOrEmpty(contentLine) Then
                Dim SpecialOptionsWindow As New SpecialOptionsForm()
                ' Add a handler for the new event
                AddHandler SpecialOptionsWindow.OptionSelected, AddressOf SpecialOptionsForm_OptionSelected
                ' Open SpecialOptionsWindow
                SpecialOptionsWindow.Width = Me.Width
                SpecialOptionsWindow.ShowDialog()
                Exit Sub
            End If
            Dim SettingsWindow As New SettingsForm()
            SettingsWindow.Width = Me.Width
            SettingsWindow.ShowDialog()
        End If
    End Sub

    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Top and bottom margins are validated 1200 ms after typing stops. The left margin is
    ''' validated on every keystroke.
    ''' </summary>
    Private Sub tbMarginBottom_TextChanged(sender As Object, e As EventArgs) Handles tbMarginBottom.TextChanged
        validationTimerMarginBottom.Stop()
        validationTimerMarginBottom.Start()
    End Sub
    Private Sub ValidateAfterDelayMarginBottom() Handles validationTimerMarginBottom.Tick
        ' Stopping makes the timer one-shot, so validation runs once per pause in typing.
        validationTimerMarginBottom.Stop() ' Prevents further validation during processing
        ValidateBottomMargin(tbMarginBottom)
    End Sub
    Private Sub tbMarginTop_TextChanged(sender As Object, e As EventArgs) Handles tbMarginTop.TextChanged
        validationTimerMarginTop.Stop()
        validationTimerMarginTop.Start()
    End Sub
    Private Sub ValidateAfterDelayMarginTop() Handles validationTimerMarginTop.Tick
        validationTimerMarginTop.Stop() ' Prevents further validation during processing
        ValidateTopMargin(tbMarginTop)
    End Sub

    Private Sub tbMarginLeft_TextChanged(sender As Object, e As EventArgs) Handles tbMarginLeft.TextChanged
        ' Validate the left margin value directly as the user types
        ValidateLeftMargin(tbMarginLeft)
    End Sub
    ''' <summary>
    ''' Settings are saved before the base class raises FormClosing.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        SaveAllControlsSettings(Me)
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' Get button position in screen coordinates
        Dim btnPosition As Point = btnHelp.PointToScreen(New Point(btnHelp.Width, 0))
        ' Show the context menu at button position
        ctxHelp.Show(btnPosition.X, btnPosition.Y - ctxHelp.Height \ 2)
    End Sub

    Public Sub InitializeContextMenuHelp()
        ' Clear existing menu items 
        ' from when initially designing the form
        Me.ctxHelp.Items.Clear()

        ' Create ToolStripMenuItems for the context menu
        Dim aboutItem As New ToolStripMenuItem("About", Nothing, AddressOf About_Click)
        Dim registerItem As New ToolStripMenuItem("Register", Nothing, AddressOf Register_Click)

        ' Set properties for the context menu 
        Me.ctxHelp.BackColor = Color.White
        Me.ctxHelp.Font = New Font("Segoe UI", 9)

        ' Add menu items to the context menu
        Me.ctxHelp.Items.AddRange(New ToolStripItem() {aboutItem, registerItem})
    End Sub
    Private Sub About_Click(sender As Object, e As EventArgs)
        ' Handle About menu item click
        Using aboutDialog As aboutForm = New aboutForm()
            aboutDialog.StartPosition = FormStartPosition.CenterParent
            aboutDialog.ShowDialog(Me)
        End Using
    End Sub
    Private Sub Register_Click(sender As Object, e As EventArgs)
        ' Handle Register menu item click
        Using regCheckForm As regCheckForm = New regCheckForm()
            regCheckForm.StartPosition = FormStartPosition.CenterParent
            regCheckForm.ShowDialog(Me)
        End Using
    End Sub
    Private Sub LinkLabelReset_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelReset.LinkClicked
        ' Prompt the user with a confirmation dialog
        Dim result As DialogResult = MessageBox.Show("Are you sure you want to perform the reset operation?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        ' Check the user's response
        If result = DialogResult.Yes Then
            ' Split the text in TextBox1 into lines
            Dim linesInTextBox1 As String() = TextBox1.Text.Split(Environment.NewLine)

            ' Create a new array for TextBox6 where each line is set to "default"
            Dim defaultLinesArray(linesInTextBox1.Length - 1) As String
            For i As Integer = 0 To linesInTextBox1.Length - 1
                defaultLinesArray(i) = "default"
            Next

            ' Set the lines of TextBox6 to the new array
            TextBox6.Lines = defaultLinesArray
        End If
    End Sub


    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' With no current data name there is nothing to overwrite, so this falls back to the Save
        ' As dialog.
        If String.IsNullOrEmpty(LabelCurrentData.Text) Then
            dataSave.ShowDialog(Me)

        Else
            dataSave.SaveTextBox1And6ToTextDat(TextBox1.Text, TextBox6.Text, "text.dat", LabelCurrentData.Text)
            MessageBox.Show("Saved successfully!")
        End If
    End Sub
    Private Sub btnSaveAs_Click(sender As Object, e As EventArgs) Handles btnSaveAs.Click

        dataSave.ShowDialog(Me)
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click

        dataLoad.ShowDialog(Me)
    End Sub
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If MessageBox.Show("Are you sure you want to clear all content?", "Confirm Clear",
                       MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

            ' Save the current state before clearing
            UpdateHistory(TextBox1.Text)

            ' Clear text boxes
            TextBox1.Clear()
            TextBox6.Clear()

            ' Add empty state to history
            UpdateHistory("")

            ' Clear the redo stack since we're starting a new document
            redoStack.Clear()
            UpdateButtonStates()
            LabelCurrentData.Text = ""
            linePanel.Visible = False
            lineNumberPanel.Visible = False
        End If
    End Sub
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        If redoStack.Count > 0 Then
            isTextChanging = True
            historyTimer.Stop()

            ' Get the next state from redo stack
            undoStack.Push(redoStack.Pop())
            TextBox1.Text = undoStack.Peek()
            ' Setting Text above fires TextChanged, which restarts historyTimer. Matching lastText
            ' makes that pending tick record nothing, so a redo is not pushed twice.
            lastText = TextBox1.Text

            isTextChanging = False
            UpdateButtonStates()
        End If
    End Sub

    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        ' Only undo if there's history to go back to (more than 1 entry)
        If undoStack.Count > 1 Then
            isTextChanging = True
            historyTimer.Stop()

            ' Get current state and move to previous state
            redoStack.Push(undoStack.Pop())
            TextBox1.Text = undoStack.Peek()
            ' Same reason as in redo: the TextChanged fired by setting Text restarts the debounce,
            ' and matching lastText stops the tick from re-recording the restored state.
            lastText = TextBox1.Text

            isTextChanging = False
            UpdateButtonStates()
        End If
    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The highlight line spans the full client width and is repositioned for the current mouse
        ' point.
        linePanel.Width = ClientSize.Width

        ' Check if a text box is selected before updating line position
        If selectedTextBox IsNot Nothing Then
            UpdateLinePosition(selectedTextBox.PointToClient(MousePosition), Me, selectedTextBox, linePanel, lineNumberPanel)
        End If
    End Sub
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Save shortcut (Ctrl+S)
        If e.Control AndAlso e.KeyCode = Keys.S Then
            btnSave.PerformClick()
            e.Handled = True
            Exit Sub
        End If

        ' Open shortcut (Ctrl+O)
        If e.Control AndAlso e.KeyCode = Keys.O Then
            btnLoad.PerformClick()
            e.Handled = True
            Exit Sub
        End If

        ' New/Clear shortcut (Ctrl+N)
        If e.Control AndAlso e.KeyCode = Keys.N Then
            btnNew.PerformClick()
            e.Handled = True
        End If


    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Start visual feedback
        btnPrint.Text = "Printing..."
        Cursor = Cursors.WaitCursor
        btnPrint.Enabled = False

        Try
            ' Perform the print operation
            Module1.TestButtonClick()

            ' Increment and display PrintTimes
            Dim printCount As Integer
            ' Empty or non-numeric text restarts the counter. Example: "" becomes "1" and "4"
            ' becomes "5".
            If Integer.TryParse(Me.PrintTimes.Text, printCount) Then
                Me.PrintTimes.Text = (printCount + 1).ToString()
            Else
                Me.PrintTimes.Text = "1"
            End If

            ' Submit data to web API if required
            If Me.currentFirst.Text = "0" Then
                SubmitData()
                Me.currentFirst.Text = "printed"
            End If

        Catch ex As Exception
            ' Handle errors during printing
            MessageBox.Show($"Failed to print: {ex.Message}")
        Finally
            ' Clean up after print operation
            btnPrint.Enabled = True
            btnPrint.Text = "Print"
            Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Submission errors are swallowed, so printing never fails because of it. UploadValuesAsync
    ''' returns without waiting for the server.
    ''' </summary>
    Public Sub SubmitData()
        Try
            ' Use asynchronous method to submit data to avoid deadlock
            Using webClient As New WebClient()
                Dim values As New Specialized.NameValueCollection() From {
                {"printer", CmbPrinters.Text},
                {"printTimes", PrintTimes.Text},
                {"userID", userID.Text},
                {"printText", TextBox1.Text},
                {"appVersion", appVer.Text}
            }
                ' Asynchronously upload the values to the server
                webClient.UploadValuesAsync(New Uri(System.Configuration.ConfigurationManager.AppSettings("StatsUrl")), "POST", values)
            End Using
        Catch
            ' Ignore submission errors
        End Try
    End Sub
    Private Sub SyncScrollHandler(sender As Object, e As EventArgs)
        SyncScroll(sender, e, Me, TextBox1, TextBox6, linePanel, lineNumberPanel)
    End Sub
    Private Sub LinePanel_Paint(sender As Object, e As PaintEventArgs)
        DrawLinePanel(sender, e, SystemColors.Highlight)
    End Sub
    Private Sub LineNumberPanel_Paint(sender As Object, e As PaintEventArgs) Handles lineNumberPanel.Paint
        DrawLineNumberPanel(e, lineNumberPanel.Font, lineNumberPanel.ForeColor, lineNumberPanel.Size)
    End Sub

    ''' <summary>
    ''' An empty list means every installed printer was filtered out or none exist.
    ''' </summary>
    Private Sub CmbPrinters_DropDown(sender As Object, e As EventArgs) Handles CmbPrinters.DropDown
        ' Check if there are any printers in the dropdown
        If CmbPrinters.Items.Count = 0 Then
            MessageBox.Show("No receipt printer detected. Please install a receipt printer (e.g., Epson TM-T88V).", "Printer Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub



End Class
End Namespace
