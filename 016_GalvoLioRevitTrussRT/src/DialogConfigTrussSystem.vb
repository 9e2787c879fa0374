' A Revit dialog for browsing, creating, modifying and deleting truss system grid types in the
' open model. A worker object built in the constructor holds all model access. It loads top chords
' and grid types, lists the types of a group, composes type names, and creates, modifies and
' deletes types. The form runs either in browse mode or in one of two editing modes, held by two
' flags. While editing, the type list, the filter and the Create, Modify, Delete and OK buttons
' are locked, and each input change recomposes the read-only type name and the preview image.
' Committing an edit writes through the worker, leaves editing mode and reloads the form, then
' reselects the saved type by name.
Imports System.Windows.Forms
Imports Autodesk.Revit.UI
Imports GalvoLio.Utilities
Imports GalvoLio.Truss.AssemblyTT.RT
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports GalvoLio.ElementUtils
Imports GalvoLio.CommonControls
Imports Tallenex.Revit.Libs
Imports Tallenex.Gui.GuiMessageBox
Public Class DialogConfigTrussSystem

        Private m_uiApp As UIApplication
        ''' <summary>
        ''' Receives the same application, grid prefix and truss mode as the dialog; every load,
        ''' lookup, name composition and write in this form goes through it.
        ''' </summary>
        Private m_worker As DialogTrussDesignSettingsWorker
        ''' <summary>
        ''' Edit and create flags; the Create and Modify buttons are disabled while either is set,
        ''' so these handlers never set both, and both False means browse mode.
        ''' </summary>
        Private m_editmode As Boolean = False
        Private m_createmode As Boolean = False

        Private m_FAMILY_GRID_LEFTPART As String
        Private m_trussmode As String

        Public Sub New(ByVal uiApp As UIApplication, ByVal FAMILY_GRID_LEFTPART As String, ByVal trussmode As String)
            InitializeComponent()
            m_uiApp = uiApp
            m_FAMILY_GRID_LEFTPART = FAMILY_GRID_LEFTPART
            m_trussmode = trussmode
            ' The worker is created before Load runs, because the Load handler asks it for the end
            ' type list.
            m_worker = New DialogTrussDesignSettingsWorker(m_uiApp, m_FAMILY_GRID_LEFTPART, m_trussmode)

            FormUtils.TextRendering.Set(Me)
            FormUtils.AutoFocusControl.Bind(Me, OK_Button)
        End Sub

        Private Sub DialogConfigTrusses_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

            ComboBoxFilterBySystemType.Items.Clear()
            ' The filter combo and the system type combo are filled from the same group list in
            ' the same order, so their indexes line up; the commit handler relies on this when it
            ' copies one index to the other.
            For Each s As String In MyTrussGrid.GetGroupList
                ComboBoxFilterBySystemType.Items.Add(s)
                ComboBoxSystemType.Items.Add(s)
            Next

            ComboBoxEndType.Items.Clear()
            For Each s As String In m_worker.GetEndTypeList
                ComboBoxEndType.Items.Add(s)
            Next

            ' The item lists are filled once here; ReLoadForm refreshes only the model-derived
            ' data and can be called again after each commit or delete.
            ReLoadForm()

        End Sub

        Private Sub ReLoadForm()

            ' If either load fails, the dialog closes with Cancel and nothing after it runs, so
            ' later code can assume top chords and grid types exist.
            If Not m_worker.LoadTopChords() Then
                ShowError("No truss types found in model. Please run 'Load Truss Types' command.", "Error")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            If Not m_worker.LoadGridTypes() Then
                ShowError("No grid types found in model. Please run 'Load Truss Types' command.", "Error")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            RefreshFormByEditMode()
            ' With no filter chosen yet, each group is tried in turn until one has types; if none
            ' has any, the last group stays selected and the list is empty.
            If ComboBoxFilterBySystemType.SelectedIndex < 0 Then
                For i As Integer = 0 To ComboBoxFilterBySystemType.Items.Count - 1
                    ComboBoxFilterBySystemType.SelectedIndex = i
                    RefreshGroup()
                    If ListViewTypes.Items.Count > 0 Then
                        Exit For
                    End If
                Next
            Else
                RefreshGroup()
            End If
        End Sub

        Private Sub RefreshGroup()
            ' With no filter selected, CurrentGroup returns an empty string, and that is what the
            ' worker gets asked for.
            Dim lstNames As List(Of String) = m_worker.GetGridGroupTypes(CurrentGroup())
            ListViewTypes.Items.Clear()
            For Each nm As String In lstNames
                ' Each item uses the type name as its key, text and tag; the commit handler later
                ' finds a saved type by this key, and other code reads the tag as the type name.
                ListViewTypes.Items.Add(nm, nm, "").Tag = nm
            Next

            ' The first type is auto-selected only when nothing is selected, so RefreshType has a
            ' type to show whenever the list is not empty.
            If ListViewTypes.Items.Count > 0 And ListViewTypes.SelectedItems.Count = 0 Then
                ListViewTypes.Items(0).Selected = True
            End If

            RefreshType()
        End Sub

        Private Sub RefreshType()

            Dim tcName As String = Nothing
            If ComboBoxTopChord.SelectedIndex >= 0 Then
                ' The remembered top chord has its " (not found)" marker removed, so that after
                ' the list is rebuilt it can be matched against the plain names from the worker.
                tcName = ComboBoxTopChord.SelectedItem.ToString.Replace(" (not found)", "")
            End If

            Dim lstTopChordNames As List(Of String) = m_worker.TopChordNames()
            ComboBoxTopChord.Items.Clear()
            For Each nm As String In lstTopChordNames
                ComboBoxTopChord.Items.Add(nm)
            Next
            If tcName IsNot Nothing Then
                ComboBoxTopChord.SelectedItem = tcName
            End If


            ' In edit or create mode the fields hold the user's unsaved input, so only the top
            ' chord list is rebuilt and the fields are left alone; in browse mode they mirror the
            ' selected type, or are blanked when nothing is selected.
            If (m_editmode = False And m_createmode = False) Then 'only refresh when not in edit mode
                If ListViewTypes.SelectedItems.Count > 0 Then
                    Dim info As MyTrussGrid.GridTypeInfo = m_worker.GetGridTypeInfo(ListViewTypes.SelectedItems(0).Tag.ToString)
                    TypeInfoToForm(info)
                    ButtonModify.Enabled = True
                    ButtonDelete.Enabled = True
                Else
                    'Empty Form
                    ButtonModify.Enabled = False
                    ButtonDelete.Enabled = False

                    TextBoxTypeName.Text = ""
                    TextBoxSetBack.Text = ""
                    CheckBoxHipGirderTrusses.Checked = False
                    CheckBoxJackTruss.Checked = False
                    ComboBoxSystemType.SelectedIndex = -1
                    ComboBoxTopChord.SelectedIndex = -1
                End If
            End If
            ' The preview runs in every mode so the image always matches the current combo and
            ' checkbox state.
            RefreshPreviewTypeImage()
        End Sub

        ''' <summary>
        ''' Checks are made in a fixed order and the first failure returns Nothing; showError
        ''' decides whether a message is shown and the control focused, so callers can validate
        ''' silently. Jack trusses pass only with "Hip End", and a top chord carrying the " (not
        ''' found)" marker is refused. The rotation checkbox is not copied into the result; callers
        ''' pass it to ComposeGridTypeName on their own.
        ''' </summary>
        Private Function TypeInfoFromForm(ByVal showError As Boolean, ByVal forCalc As Boolean) As MyTrussGrid.GridTypeInfo

            If ComboBoxEndType.SelectedIndex < 0 Then
                If showError Then
                    MsgBox("Select End Type", MsgBoxStyle.Exclamation, "Error")
                    Me.ComboBoxEndType.Focus()
                End If
                Return Nothing
            ElseIf ComboBoxSystemType.SelectedIndex < 0 Then
                If showError Then
                    MsgBox("Select System Type", MsgBoxStyle.Exclamation, "Error")
                    Me.ComboBoxSystemType.Focus()
                End If
                Return Nothing
            ElseIf ComboBoxTopChord.SelectedIndex < 0 Then
                If showError Then
                    MsgBox("Select Top Chord", MsgBoxStyle.Exclamation, "Error")
                    Me.ComboBoxTopChord.Focus()
                End If
                Return Nothing
            ElseIf StringUtils.CompareByRight(ComboBoxTopChord.SelectedItem.ToString, " (not found)") Then
                If showError Then
                    MsgBox("Select Top Chord from available list." & vbCrLf & "Top Chord types marked '(not found)' cannot be used.", MsgBoxStyle.Exclamation, "Error")
                    Me.ComboBoxTopChord.Focus()
                End If
                Return Nothing
            ElseIf ComboBoxEndType.SelectedItem.ToString <> "Hip End" And CheckBoxJackTruss.Checked Then
                If showError Then
                    MsgBox("Jack Trusses must be off for selected End Type", MsgBoxStyle.Exclamation, "Error")
                    Me.CheckBoxJackTruss.Focus()
                End If
                Return Nothing
            ElseIf Not CheckFields(showError, forCalc) Then
                Return Nothing
            Else

                Dim info As New MyTrussGrid.GridTypeInfo
                info.name = TextBoxTypeName.Text
                info.EndType = ComboBoxEndType.SelectedItem.ToString
                info.SystemType = ComboBoxSystemType.SelectedItem.ToString
                info.JackTrusses = CheckBoxJackTruss.Checked
                info.HipGirderTrusses = CheckBoxHipGirderTrusses.Checked
                info.TopChord = ComboBoxTopChord.SelectedItem.ToString
                ' CDbl runs only after CheckFields has accepted the setback text, so it converts a
                ' validated number.
                info.SetBack = CDbl(TextBoxSetBack.Text)

                Return info
            End If

        End Function

        ''' <summary>
        ''' Fills the fields from a stored type. A top chord that is not in the current list is
        ''' added with a " (not found)" suffix so the stored value stays visible, but
        ''' TypeInfoFromForm will refuse it until another chord is picked. The final CheckFields
        ''' call runs the setback check with the forCalc visibility and no message.
        ''' </summary>
        Private Sub TypeInfoToForm(ByVal info As MyTrussGrid.GridTypeInfo)

            TextBoxTypeName.Text = info.name
            ComboBoxSystemType.SelectedItem = info.SystemType
            ComboBoxEndType.SelectedItem = info.EndType
            CheckBoxJackTruss.Checked = info.JackTrusses
            CheckBoxHipGirderTrusses.Checked = info.HipGirderTrusses
            TextBoxSetBack.Text = CStr(info.SetBack)
            CheckBoxRotateTopChord.Checked = info.IsRotated

            If ComboBoxTopChord.Items.Contains(info.TopChord) Then
                ComboBoxTopChord.SelectedItem = info.TopChord
            Else
                ComboBoxTopChord.Items.Add(info.TopChord & " (not found)")
                ComboBoxTopChord.SelectedItem = info.TopChord & " (not found)"
            End If

            ComboBoxEndType.SelectedItem = info.EndType

            CheckFields(False, True)

        End Sub

        ''' <summary>
        ''' "Gable End" and "Barn End" disable and clear both truss checkboxes, which keeps the jack
        ''' truss rule in TypeInfoFromForm satisfied. Clearing them raises their CheckedChanged
        ''' handlers, which recompose the name and the preview. Other end types re-enable both
        ''' checkboxes.
        ''' </summary>
        Private Sub RefreshFormInEditMode()
            If (m_editmode = True Or m_createmode = True) Then
                If ComboBoxEndType.SelectedIndex >= 0 Then 'cbo is loaded

                    If ComboBoxEndType.SelectedItem.ToString = "Gable End" Or ComboBoxEndType.SelectedItem.ToString = "Barn End" Then
                        CheckBoxJackTruss.Enabled = False
                        CheckBoxJackTruss.Checked = False
                        CheckBoxHipGirderTrusses.Enabled = False
                        CheckBoxHipGirderTrusses.Checked = False
                    Else
                        CheckBoxJackTruss.Enabled = True
                        CheckBoxHipGirderTrusses.Enabled = True
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Browse controls are enabled exactly when editing controls are disabled. OK is locked
        ''' during editing so the dialog cannot be closed with an unfinished edit; Cancel or
        ''' Create/Apply must come first.
        ''' </summary>
        Private Sub RefreshFormByEditMode()
            ComboBoxFilterBySystemType.Enabled = (m_editmode = False And m_createmode = False)
            ListViewTypes.Enabled = (m_editmode = False And m_createmode = False)
            ButtonCreate.Enabled = (m_editmode = False And m_createmode = False)
            ButtonModify.Enabled = (m_editmode = False And m_createmode = False)
            ButtonDelete.Enabled = (m_editmode = False And m_createmode = False)

            MyGUI.ReadOnlyField(TextBoxTypeName, True) 'name is always readonly because it is created automatically 
            ComboBoxEndType.Enabled = (m_editmode = True Or m_createmode = True)
            ComboBoxSystemType.Enabled = (m_editmode = True Or m_createmode = True)
            CheckBoxJackTruss.Enabled = (m_editmode = True Or m_createmode = True)
            CheckBoxHipGirderTrusses.Enabled = (m_editmode = True Or m_createmode = True)
            ComboBoxTopChord.Enabled = (m_editmode = True Or m_createmode = True)
            ' The setback is editable only while editing, just like the combos and checkboxes
            ' above.
            MyGUI.ReadOnlyField(TextBoxSetBack, m_editmode = False And m_createmode = False)

            ButtonCreateModifyOK.Visible = (m_editmode = True Or m_createmode = True)
            ButtonCreateModifyCancel.Visible = (m_editmode = True Or m_createmode = True)

            CheckBoxRotateTopChord.Enabled = (m_editmode = True Or m_createmode = True)
            OK_Button.Enabled = (m_editmode = False And m_createmode = False) 'BUG-9948

            If m_createmode Then
                ButtonCreateModifyOK.Text = "Create"
            End If
            If m_editmode Then
                ButtonCreateModifyOK.Text = "Apply"
            End If

        End Sub

        Private Sub RefreshPreviewTypeImage()

            ' Unselected combos give empty strings to the image lookup rather than Nothing.
            Dim sSystemType As String = ""
            Dim sEndType As String = ""
            Dim bHipGirder As Boolean = False
            Dim bJackTruss As Boolean = False

            If Me.ComboBoxSystemType.SelectedIndex >= 0 Then
                sSystemType = Me.ComboBoxSystemType.SelectedItem.ToString
            End If
            If Me.ComboBoxEndType.SelectedIndex >= 0 Then
                sEndType = Me.ComboBoxEndType.SelectedItem.ToString
            End If
            bHipGirder = Me.CheckBoxHipGirderTrusses.Checked
            bJackTruss = Me.CheckBoxJackTruss.Checked


            Dim img As System.Drawing.Bitmap = MyTrussGrid.GetPreviewImageForForm(sSystemType, sEndType, bHipGirder, bJackTruss)
            If img IsNot Nothing Then
                Me.PictureBoxTypeImage.Image = img
                Me.PictureBoxTypeImage.Visible = True
            Else
                ' If no image exists for the exact combination, a second lookup is made with the
                ' jack truss flag False. If both fail, the picture is hidden and the "NO IMAGE
                ' AVAILABLE" label behind it shows.
                Dim imgNoJackTruss As System.Drawing.Bitmap = MyTrussGrid.GetPreviewImageForForm(sSystemType, sEndType, bHipGirder, False)
                If imgNoJackTruss IsNot Nothing Then
                    Me.PictureBoxTypeImage.Image = imgNoJackTruss
                    Me.PictureBoxTypeImage.Visible = True
                Else
                    Me.PictureBoxTypeImage.Visible = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Validation here is silent (showError False), so typing or switching options never pops
        ''' messages; any incomplete or invalid input just blanks the name, and a valid input gets a
        ''' name composed by the worker from the input plus the rotation flag.
        ''' </summary>
        Private Sub RefreshTypeName()

            If (m_editmode = True Or m_createmode = True) Then

                Dim info As MyTrussGrid.GridTypeInfo = TypeInfoFromForm(False, False)
                If info Is Nothing Then
                    TextBoxTypeName.Text = ""
                Else
                    'compose name
                    Dim nm As String = m_worker.ComposeGridTypeName(info, CheckBoxRotateTopChord.Checked)
                    TextBoxTypeName.Text = nm
                End If
            End If
        End Sub

        Private Function CurrentGroup() As String
            If ComboBoxFilterBySystemType.SelectedIndex >= 0 Then
                Return ComboBoxFilterBySystemType.SelectedItem.ToString
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Only the setback box is validated; the result is the AND of the field checks, so a
        ''' single failure fails the whole form.
        ''' </summary>
        Private Function CheckFields(ByVal showError As Boolean, ByVal forCalc As Boolean) As Boolean
            Dim ret As Boolean = True
            ret = ret And CheckField(TextBoxSetBack, showError, forCalc)
            Return ret
        End Function

        Private Function CheckField(ByVal ctrl As Windows.Forms.TextBox, _
        Optional ByVal showError As Boolean = False, _
        Optional ByVal forCalc As Boolean = False) As Boolean

            ' A hidden control always passes.
            If Not ctrl.Visible Then Return True
            ' showError is applied last, so it wins over forCalc: (True, any) shows messages,
            ' (False, True) hides them, and (False, False) leaves the control's default behaviour.
            Dim error_message_visibility As TriState = TriState.UseDefault
            If forCalc Then error_message_visibility = TriState.False
            If showError Then error_message_visibility = TriState.True

            Dim accuracy As Integer = GuiUnits.RoundLength(MyUnitType.INCHES_UNITS, MyUnitSystem.US_UNITS)
            Select Case ctrl.Name
                Case "TextBoxSetBack"
                    ' Each limit is a pair picked by the active unit system. "Barn End" and "Gable
                    ' End" accept 0–600 or 0–24; every other end type, and the case with no end
                    ' type selected, needs 600.1–5000 or 24.1–200. For example, a setback of 12 in
                    ' the second unit set passes for "Gable End" but fails for "Hip End", whose
                    ' minimum is 24.1.
                    If ComboBoxEndType.SelectedIndex >= 0 Then
                        If ComboBoxEndType.SelectedItem.ToString = "Barn End" Or ComboBoxEndType.SelectedItem.ToString = "Gable End" Then
                            Return MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(0, 0), GuiUnits.ValueByUnitSystem(600, 24), error_message_visibility, accuracy)
                        Else
                            Return MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(600.1, 24.1), GuiUnits.ValueByUnitSystem(5000, 200), error_message_visibility, accuracy)
                        End If
                    Else
                        Return MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(600.1, 24.1), GuiUnits.ValueByUnitSystem(5000, 200), error_message_visibility, accuracy)
                    End If

                Case Else
                    ' Any control name without a case is reported and treated as invalid.
                    MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
                    Return False
            End Select

        End Function

        Private Sub ButtonCreate_Click(sender As Object, e As EventArgs) Handles ButtonCreate.Click
            ' The flag is set before the list selection is cleared. The SelectedIndexChanged that
            ' follows calls RefreshType, which is now in create mode, so it leaves the fields
            ' holding the previously shown type as the starting values for the new one.
            m_createmode = True
            ListViewTypes.SelectedItems.Clear()
            RefreshFormByEditMode()
            RefreshFormInEditMode()
            RefreshTypeName()
            CheckFields(False, False)
            ComboBoxSystemType.Focus()
            DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CreateBtn", "TrussSystemConfigurationTypes")
        End Sub

        Private Sub ButtonModify_Click(sender As Object, e As EventArgs) Handles ButtonModify.Click
            ' The list selection is kept in edit mode because the commit handler reads the
            ' selected item's tag as the name of the type being modified.
            m_editmode = True
            RefreshFormByEditMode()
            RefreshFormInEditMode()
            RefreshTypeName()
            CheckFields(False, False)
            ComboBoxSystemType.Focus()
            DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("ModifyBtn", "TrussSystemConfigurationTypes")
        End Sub

        Private Sub ButtonCreateModifyOK_Click(sender As Object, e As EventArgs) Handles ButtonCreateModifyOK.Click

            Dim info As MyTrussGrid.GridTypeInfo = TypeInfoFromForm(True, False)
            If info IsNot Nothing Then
                Dim nm As String = m_worker.ComposeGridTypeName(info, CheckBoxRotateTopChord.Checked)
                ' A composed name that already exists is refused when creating. When editing, it
                ' is refused only if it belongs to a different type than the one being edited, so
                ' applying changes that keep the same name is allowed.
                If m_worker.GridTypeAlreadyExists(nm) Then
                    If m_createmode = True Or (m_editmode = True AndAlso Not ListViewTypes.SelectedItems(0).Tag.ToString = nm) Then
                        MsgBox("Type '" & nm & "' already exists.", MsgBoxStyle.Exclamation, "Error")
                        Exit Sub
                    End If
                End If

                Dim ok As Boolean = False
                If m_createmode = True Then
                    ok = m_worker.CreateGridType(nm, info)
                    DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CreateBtn", "TrussSystemConfigurationTypeConfiguration")
                End If
                If m_editmode = True Then
                    ok = m_worker.ModifyGridType(Me.ListViewTypes.SelectedItems(0).Tag.ToString, nm, info)
                    DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("ApplyBtn", "TrussSystemConfigurationTypeConfiguration")
                End If
                ' If the worker reports failure, the dialog stays in its current editing mode so
                ' the user can retry or cancel.
                If Not ok Then
                    MsgBox("Error creating/updating truss system type.", MsgBoxStyle.Exclamation, "Failed")
                    Exit Sub
                End If

                ' The modes are saved before being cleared so the right confirmation can be shown
                ' at the end. Clearing them before ReLoadForm lets RefreshType fill the fields
                ' from the saved type instead of keeping the edit input.
                Dim wasCreateMode As Boolean = m_createmode
                Dim wasEditMode As Boolean = m_editmode
                m_editmode = False
                m_createmode = False
                ' The filter switches to the group of the saved type, which works because both
                ' combos share the same item order.
                Me.ComboBoxFilterBySystemType.SelectedIndex = Me.ComboBoxSystemType.SelectedIndex
                ReLoadForm()

                'select created type
                If ListViewTypes.Items.ContainsKey(nm) Then
                    ListViewTypes.SelectedItems.Clear()
                    ListViewTypes.Items(nm).Selected = True
                End If

                ListViewTypes.Focus()
                If wasCreateMode Then
                    MsgBox("Truss system type created.", MsgBoxStyle.Information, Me.Text)
                End If
                If wasEditMode Then
                    MsgBox("Truss system type updated.", MsgBoxStyle.Information, Me.Text)
                End If
            End If

        End Sub

        Private Sub ButtonCreateModifyCancel_Click(sender As Object, e As EventArgs) Handles ButtonCreateModifyCancel.Click

            ' After the modes are cleared, RefreshType reloads the fields from the selected type,
            ' discarding edits. After Create the selection was cleared, so the fields are blanked
            ' instead.
            m_editmode = False
            m_createmode = False
            RefreshFormByEditMode()
            RefreshType()

            ListViewTypes.Focus()

            DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CancelBtn", "TrussSystemConfigurationTypeConfiguration")
        End Sub

        Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
            If Me.ListViewTypes.SelectedItems.Count = 0 Then Exit Sub

            ' Only a Yes answer deletes; No and Cancel both leave everything unchanged.
            If (MsgBox("Delete '" & Me.ListViewTypes.SelectedItems(0).Tag.ToString & "' type?", MsgBoxStyle.YesNoCancel, "Delete type") = MsgBoxResult.Yes) Then
                ' The worker returns how many types it removed, and that count is reported to the
                ' user after the list is reloaded.
                Dim deleted As Integer = m_worker.DeleteGridType(Me.ListViewTypes.SelectedItems(0).Tag.ToString)
                ReLoadForm()
                ListViewTypes.Focus()
                MsgBox("Deleted " & deleted & " types.", MsgBoxStyle.Information, Me.Text)
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("DeleteBtn", "TrussSystemConfigurationTypes")
            End If
        End Sub

        Private Sub ListViewTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewTypes.SelectedIndexChanged
            RefreshType()
        End Sub

        Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
            Me.DialogResult = DialogResult.OK
            Me.Close()
            DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("OkBtn", "TrussSystemConfiguration")
        End Sub

        Private Sub ComboBoxFilterBySystemType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFilterBySystemType.SelectedIndexChanged
            RefreshGroup()
        End Sub

        Private Sub ButtonTrussDatabase_Click(sender As Object, e As EventArgs) Handles ButtonTrussDatabase.Click
            If Me.ComboBoxTopChord.SelectedIndex >= 0 Then
                ComboBoxTopChord.SelectedItem.ToString.Replace(" (not found)", "")
            End If

            ' The database manager is shown modally; afterwards the top chords are reloaded and
            ' RefreshType rebuilds the top chord combo, keeping the previous choice when its name
            ' still exists.
            Using dlgDB As New DialogTrussDatabaseManager(m_uiApp, m_trussmode)
                dlgDB.ShowDialog()
            End Using
            m_worker.LoadTopChords()
            RefreshType()
            DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("TrussDatabaseBtn", "TrussSystemConfigurationTypeConfiguration")


        End Sub

        ''' <summary>
        ''' These input handlers react only while editing. In browse mode, TypeInfoToForm sets the
        ''' same controls, and those changes must not recompose a name.
        ''' </summary>
        Private Sub ComboBoxEndType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEndType.SelectedIndexChanged
            If (m_editmode = True Or m_createmode = True) Then
                RefreshFormInEditMode()
                RefreshTypeName()
                RefreshPreviewTypeImage()
            End If
        End Sub

        Private Sub ComboBoxSystemType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSystemType.SelectedIndexChanged
            If (m_editmode = True Or m_createmode = True) Then
                RefreshTypeName()
                RefreshPreviewTypeImage()
            End If
        End Sub

        ''' <summary>
        ''' One handler serves both the jack truss and the rotate checkboxes; sender decides which
        ''' analytics event is sent. Rotation affects only the composed name, but the preview is
        ''' refreshed for either box.
        ''' </summary>
        Private Sub CheckBoxJackTruss_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxJackTruss.CheckedChanged, CheckBoxRotateTopChord.CheckedChanged
            If (m_editmode = True Or m_createmode = True) Then
                RefreshTypeName()
                RefreshPreviewTypeImage()
            End If
            If sender Is CheckBoxJackTruss And CheckBoxJackTruss.Checked = True Then
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("JackTrussesChk", "TrussSystemConfigurationTypeConfiguration")
            ElseIf sender Is CheckBoxJackTruss And CheckBoxJackTruss.Checked = False Then
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("JackTrussesUnChk", "TrussSystemConfigurationTypeConfiguration")
            ElseIf sender Is CheckBoxRotateTopChord And CheckBoxRotateTopChord.Checked = True Then
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("RotateChk", "TrussSystemConfigurationTypeConfigurationTopChord")
            Else
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("RotateUnChk", "TrussSystemConfigurationTypeConfigurationTopChord")
            End If
        End Sub

        Private Sub CheckBoxHipGirderTrusses_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHipGirderTrusses.CheckedChanged
            If (m_editmode = True Or m_createmode = True) Then
                RefreshTypeName()
                RefreshPreviewTypeImage()
            End If
            If CheckBoxHipGirderTrusses.Checked Then
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CornerGirderTrussesChk", "TrussSystemConfigurationTypeConfiguration")
            Else
                DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CornerGirderTrussesUnChk", "TrussSystemConfigurationTypeConfiguration")
            End If

        End Sub

        ''' <summary>
        ''' A top chord change can alter the composed name but not the preview, so only the name is
        ''' refreshed.
        ''' </summary>
        Private Sub ComboBoxTopChord_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTopChord.SelectedIndexChanged
            If (m_editmode = True Or m_createmode = True) Then
                RefreshTypeName()
            End If
        End Sub

        ''' <summary>
        ''' The name is recomposed when focus leaves the setback box rather than on each keystroke.
        ''' </summary>
        Private Sub TextBoxSetBack_Leave(sender As Object, e As EventArgs) Handles TextBoxSetBack.Leave
            If (m_editmode = True Or m_createmode = True) Then
                RefreshTypeName()
            End If
        End Sub

        Private Sub GroupBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox1.Click
            'refresh tab order, prevent entering read-only value and exit
            ButtonCreateModifyOK.Focus()
        End Sub

        Private Sub DialogConfigTrussSystem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
            'refresh tab order, prevent entering read-only value and exit
            ButtonCreateModifyOK.Focus()
        End Sub

        Private Sub PanelTypeImages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PanelTypeImages.Click
            'refresh tab order, prevent entering read-only value and exit
            ButtonCreateModifyOK.Focus()
        End Sub

        Private Sub PictureBoxTypeImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxTypeImage.Click
            'refresh tab order, prevent entering read-only value and exit
            ButtonCreateModifyOK.Focus()
        End Sub

        Private Sub TextBoxSetBack_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSetBack.TextChanged

        End Sub

        Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click

        End Sub

        Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click

        End Sub

        ''' <summary>
        ''' The title-bar help button opens the help viewer.
        ''' </summary>
        Private Sub DialogConfigTrussSystem_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
            EHelpF1.OpenHelp()
        End Sub
    End Class
