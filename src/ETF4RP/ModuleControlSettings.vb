' Saves the text, checked state and selection of a form's text boxes, check boxes and combo boxes
' to settings.dat in the current working directory using DataContractSerializer, and restores them
' later. Saving walks the control tree and collects values into dictionaries keyed by control
' Name. The combo named CmbPrinters is the exception: it is stored by its selected item's text
' rather than its index. Loading applies fixed defaults when the file is absent. Otherwise it
' deserializes the file, selects the printer by text first, then walks the tree and restores each
' name found in the dictionaries. Errors in either direction are shown in a message box rather
' than thrown.
Namespace ETF4RP
Public Module ModuleControlSettings

    Public Sub SaveAllControlsSettings(form As Form)
        Dim settings As New Form1.ControlSettings()
        ' The traversal runs outside the Try, so only serializer and file errors reach the message
        ' box.
        TraverseControls(form.Controls, settings)

        Dim serializer As New System.Runtime.Serialization.DataContractSerializer(GetType(Form1.ControlSettings))
        Try
            ' FileMode.Create replaces any existing settings.dat on every save.
            Using fs As New System.IO.FileStream("settings.dat", System.IO.FileMode.Create)
                serializer.WriteObject(fs, settings)
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error saving settings: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Branch order matters: CmbPrinters is tested before the general ComboBox branch, so it is
    ''' saved by text and never by index. A control that matches a type branch is not descended
    ''' into; only unmatched controls with children are recursed.
    ''' </summary>
    Public Sub TraverseControls(controls As Control.ControlCollection, ByRef settings As Form1.ControlSettings)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is TextBox Then
                settings.TextBoxSettings(ctrl.Name) = DirectCast(ctrl, TextBox).Text
            ElseIf TypeOf ctrl Is CheckBox Then
                settings.CheckBoxSettings(ctrl.Name) = DirectCast(ctrl, CheckBox).Checked
            ElseIf TypeOf ctrl Is ComboBox AndAlso ctrl.Name = "CmbPrinters" Then
                Dim cmb = DirectCast(ctrl, ComboBox)
                ' With no printer selected, the name already in settings is left as it was.
                If cmb.SelectedItem IsNot Nothing Then
                    settings.CmbPrintersSelectedName = cmb.SelectedItem.ToString()
                End If
            ElseIf TypeOf ctrl Is ComboBox Then
                ' An unselected combo stores -1, which restores as an empty selection.
                settings.ComboBoxSettings(ctrl.Name) = DirectCast(ctrl, ComboBox).SelectedIndex
            ElseIf ctrl.HasChildren Then
                TraverseControls(ctrl.Controls, settings)
            End If
        Next
    End Sub

    Public Sub LoadAllControlsSettings(form As Form)
        ' Only a missing file triggers defaults; an unreadable file goes to Catch and leaves the
        ' controls untouched.
        If Not IO.File.Exists("settings.dat") Then
            SetDefaultControlValues(form)
            Return
        End If

        Try
            Dim serializer As New System.Runtime.Serialization.DataContractSerializer(GetType(Form1.ControlSettings))
            Using fs As New System.IO.FileStream("settings.dat", System.IO.FileMode.Open)
                Dim settings As Form1.ControlSettings = DirectCast(serializer.ReadObject(fs), Form1.ControlSettings)

                If Not String.IsNullOrEmpty(settings.CmbPrintersSelectedName) Then
                    ' Passing True to Find also searches nested containers.
                    Dim cmb = DirectCast(form.Controls.Find("CmbPrinters", True).FirstOrDefault(), ComboBox)
                    If cmb IsNot Nothing Then
                        ' The printer is matched by exact text, so a name no longer listed gives
                        ' -1 and the current selection is kept.
                        Dim index As Integer = cmb.FindStringExact(settings.CmbPrintersSelectedName)
                        If index >= 0 Then cmb.SelectedIndex = index
                    End If
                End If

                TraverseLoadControls(form.Controls, settings)
                ' Restoring TextBox1 makes its TextChanged rewrite TextBox6's lines, so the saved
                ' settings go in again, whichever of the two boxes the pass reached first.
                If settings.TextBoxSettings.ContainsKey("TextBox6") Then SetControlValue(form, "TextBox6", settings.TextBoxSettings("TextBox6"))
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error loading settings: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Index defaults apply only if the list is long enough, so CmbLineSpacing needs at least six
    ''' items for index 5 to take effect.
    ''' </summary>
    Private Sub SetDefaultControlValues(form As Form)
        SetControlValue(form, "regCheck", "unregistered")
        SetControlValue(form, "tbMarginTop", "11")
        SetControlValue(form, "tbMarginBottom", "0")
        SetControlValue(form, "tbMarginLeft", "5")
        SetComboBoxValue(form, "CmbFontFamily", 0)
        SetComboBoxValue(form, "CmdFontWeight", 0)
        SetComboBoxValue(form, "CmbLineSpacing", 5)
        SetMultiLineText(form, "TextBox1", "test Store Name" & vbCrLf & "test Date: " & Date.Now.ToString("yyyy-MM-dd"))
        SetMultiLineText(form, "TextBox6", "FontA, Wide" & vbCrLf & "FontB, Normal")
    End Sub

    ''' <summary>
    ''' Only the first match is used, and nothing happens if it is missing or not a TextBox.
    ''' </summary>
    Private Sub SetControlValue(form As Control, controlName As String, value As String)
        Dim controls = form.Controls.Find(controlName, True)
        If controls.Length > 0 AndAlso TypeOf controls(0) Is TextBox Then
            CType(controls(0), TextBox).Text = value
        End If
    End Sub

    ''' <summary>
    ''' A valid index wins over value. Otherwise value selects a matching item, or falls back to
    ''' setting the combo's Text.
    ''' </summary>
    Private Sub SetComboBoxValue(form As Control, controlName As String, Optional index As Integer = -1, Optional value As String = "")
        Dim controls = form.Controls.Find(controlName, True)
        If controls.Length > 0 AndAlso TypeOf controls(0) Is ComboBox Then
            Dim combo = CType(controls(0), ComboBox)
            If index >= 0 AndAlso combo.Items.Count > index Then
                combo.SelectedIndex = index
            ElseIf Not String.IsNullOrEmpty(value) Then
                If combo.Items.Contains(value) Then
                    combo.SelectedItem = value
                Else
                    combo.Text = value
                End If
            End If
        End If
    End Sub

    Private Sub SetMultiLineText(form As Control, controlName As String, text As String)
        Dim controls = form.Controls.Find(controlName, True)
        If controls.Length > 0 AndAlso TypeOf controls(0) Is TextBox Then
            Dim textBox = CType(controls(0), TextBox)
            ' Multiline is forced so the vbCrLf-separated default lines show as separate lines.
            textBox.Multiline = True
            textBox.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Mirrors TraverseControls: names missing from the dictionaries leave their controls
    ''' unchanged. CmbPrinters is skipped here because LoadAllControlsSettings has already set it by
    ''' text.
    ''' </summary>
    Private Sub TraverseLoadControls(controls As Control.ControlCollection, settings As Form1.ControlSettings)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is TextBox AndAlso settings.TextBoxSettings.ContainsKey(ctrl.Name) Then
                DirectCast(ctrl, TextBox).Text = settings.TextBoxSettings(ctrl.Name)
            ElseIf TypeOf ctrl Is CheckBox AndAlso settings.CheckBoxSettings.ContainsKey(ctrl.Name) Then
                DirectCast(ctrl, CheckBox).Checked = settings.CheckBoxSettings(ctrl.Name)
            ElseIf TypeOf ctrl Is ComboBox AndAlso ctrl.Name <> "CmbPrinters" Then
                If settings.ComboBoxSettings.ContainsKey(ctrl.Name) Then
                    ' A saved index beyond the current item count throws, which
                    ' LoadAllControlsSettings catches, ending the rest of the pass.
                    DirectCast(ctrl, ComboBox).SelectedIndex = settings.ComboBoxSettings(ctrl.Name)
                End If
            ElseIf ctrl.HasChildren Then
                TraverseLoadControls(ctrl.Controls, settings)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike the other passes, this one recurses into every control with children, even after
    ''' setting its value, and restores CmbPrinters by index like any other combo.
    ''' </summary>
    Private Sub ApplySettingsRecursive(controls As Control.ControlCollection, settings As Form1.ControlSettings)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is TextBox Then
                Dim tb = DirectCast(ctrl, TextBox)
                If settings.TextBoxSettings.ContainsKey(tb.Name) Then
                    tb.Text = settings.TextBoxSettings(tb.Name)
                End If
            ElseIf TypeOf ctrl Is ComboBox Then
                Dim cmb = DirectCast(ctrl, ComboBox)
                If settings.ComboBoxSettings.ContainsKey(cmb.Name) Then
                    cmb.SelectedIndex = settings.ComboBoxSettings(cmb.Name)
                End If
            ElseIf TypeOf ctrl Is CheckBox Then
                Dim chk = DirectCast(ctrl, CheckBox)
                If settings.CheckBoxSettings.ContainsKey(chk.Name) Then
                    chk.Checked = settings.CheckBoxSettings(chk.Name)
                End If
            End If
            If ctrl.HasChildren Then
                ApplySettingsRecursive(ctrl.Controls, settings)
            End If
        Next
    End Sub

End Module
End Namespace
