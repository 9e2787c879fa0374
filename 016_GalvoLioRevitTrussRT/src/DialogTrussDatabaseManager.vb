' Lets the user browse, create and delete truss group types in the Revit model, filtered by a
' roof/floor choice and a group radio button, and hands loading, creating and deleting to a worker
' object built in the constructor. Form load calls ReLoadForm, which loads the types and then
' refreshes the edit-mode state, the type list and the selected type's fields, in that order. The
' m_editmode flag switches between browsing, where the list and radio buttons are active, and
' composing a new type, where the chord combo boxes and the Create OK/Cancel buttons are active.
' While composing, each combo box choice updates m_trussTypeChords, whose derived sizes are
' written back into the read-only fields and the composed name. Most button handlers send an
' analytics event whose label encodes the current roof/floor and group selection.
Imports Tallenex.Revit.Libs
Imports Tallenex.Gui
Imports Tallenex.Revit.TrussRT
Imports Microsoft.VisualBasic.ApplicationServices
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.DB
Imports GalvoLio.Utilities

Imports GalvoLio.Truss.AssemblyTT.RT
Imports GalvoLio.Truss.AssemblyTT.RT.TrussData
Imports GalvoLio.Truss.AssemblyTT.RT.Database

Partial Public Class DialogTrussDatabaseManager

    ''' <summary>
    ''' Holds the loaded group types; m_GroupTypes is indexed by the type name stored in each list
    ''' item's Tag.
    ''' </summary>
    Private m_worker As DialogTrussDatabaseManagerWorker
    Private m_trussmode As String = ""
    ''' <summary>
    ''' False while browsing, True while a new type is being composed; RefreshType does nothing in
    ''' edit mode, and RefreshTypeName and RefreshChordTypes do something only in edit mode.
    ''' </summary>
    Private m_editmode As Boolean = False ' create new type

    ''' <summary>
    ''' Chord family symbols for the type being created: RefreshType sets its TrussType to the
    ''' selected type, each combo handler replaces one chord symbol, and ButtonCreateOK passes it to
    ''' CreateGroupType.
    ''' </summary>
    Private m_trussTypeChords As New Database.TrussTypeChords(Nothing)
    ''' <summary>
    ''' Info of the type that was selected when Create was clicked, passed to CreateGroupType as the
    ''' template; it keeps its previous value if nothing was selected.
    ''' </summary>
    Private infoForCreateNewType As TrussTypeInfo = Nothing

#Region "Form"

    Public Sub New(ByVal uiApp As Autodesk.Revit.UI.UIApplication, ByVal trussmode As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_trussmode = trussmode
        ' The worker must exist before the Load event, because ReLoadForm calls it straight away.
        m_worker = New DialogTrussDatabaseManagerWorker(uiApp, m_trussmode)

        FormUtils.TextRendering.Set(Me)
        FormUtils.AutoFocusControl.Bind(Me, ButtonOK)
    End Sub


    Private Sub DialogConfigTrusses_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReLoadForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form from the model; runs at load and again after a create or delete, so
    ''' the list shows the model's current types.
    ''' </summary>
    Private Sub ReLoadForm()
        Dim ok = m_worker.LoadTrussTypes()
        ' With no types in the model, the dialog closes with Cancel and nothing else is refreshed.
        If Not ok Then
            GuiMessageBox.ShowError("No truss types found in model. Please run 'Load Truss Types' command.", "Error")
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
            Return
        End If
        ' Edit-mode state is applied first, so the list and buttons are enabled before the list is
        ' refilled and an item is selected.
        RefreshFormByEditMode()
        RefreshGroup()
    End Sub

    ''' <summary>
    ''' Refills the type list for the current roof/floor and group selection. For roof (CurrentType
    ''' "") the scissors, hip end, mono pitch, special multitype, hip girder and valley buttons are
    ''' shown and cantilever is hidden; for floor it is the reverse.
    ''' </summary>
    Private Sub RefreshGroup()
        Dim editAll = (CurrentType() = "")
        RadioButtonGroupCantileverFrame.Visible = Not editAll

        RadioButtonGroupScissors.Visible = editAll
        RadioButtonGroupHipEnd.Visible = editAll
        RadioButtonGroupMonoPitch.Visible = editAll
        RadioButtonGroupSpecialMultitype.Visible = editAll

        RadioButtonGroupHipGirder.Visible = editAll
        RadioButtonGroupValley.Visible = editAll

        ' Default for the comments box; whatever value the variable holds after the worker call is
        ' what gets shown.
        Dim trussGroupTypeComments = "Various"
        Dim types = m_worker.LoadTrussGroupTypes(CurrentType(), CurrentGroup(), trussGroupTypeComments)
        ListViewTypes.Items.Clear()
        ' Each entry pairs a type name with a flag; False marks a type not present in all
        ' families, shown grey, which RefreshType later uses to offer Create missing types.
        For Each digit As KeyValuePair(Of String, Boolean) In types
            Dim item = ListViewTypes.Items.Add(digit.Key, digit.Key, "")
            item.Tag = digit.Key
            If digit.Value = False Then
                item.Text = item.Text & " (not in all families)"
                item.ForeColor = Drawing.Color.DimGray
            End If
        Next
        ' Selecting item 0 throws when the list is empty; the exception is ignored, so the preview
        ' stays cleared and nothing is selected.
        Try
            PictureBoxTrussType.Image = Nothing
            ListViewTypes.Items(0).Selected = True
        Catch ex As Exception
        End Try

        TextBoxTypeComments.Text = trussGroupTypeComments
        ' Called explicitly as well, so the fields are cleared or filled even when the selection
        ' did not change.
        RefreshType()
    End Sub

    ''' <summary>
    ''' In browse mode, fills the fields and chord combo boxes from the selected type, or clears
    ''' them all when nothing is selected.
    ''' </summary>
    Private Sub RefreshType()
        If m_editmode = False Then
            If ListViewTypes.SelectedItems.Count > 0 Then
                Dim chordTypesComments = "Various"
                Dim info As TrussTypeInfo = m_worker.GetGroupTypeInfo(ListViewTypes.SelectedItems(0).Tag)
                ' Overwrites the comments box set by RefreshGroup with the chord-level comments
                ' for the selected type.
                Dim chordTypes As Database.TrussTypesChordCollector = m_worker.LoadTrussChordTypes(ListViewTypes.SelectedItems(0).Tag, CurrentGroup(), chordTypesComments)
                TextBoxTypeComments.Text = chordTypesComments
                If chordTypes IsNot Nothing Then
                    Dim trussType As TrussType = Nothing
                    Dim trussTypeId = CType(m_worker.m_GroupTypes(ListViewTypes.SelectedItems(0).Tag), TrussType)
                    If trussTypeId IsNot Nothing Then
                        trussType = trussTypeId
                    End If

                    ' The selected type's current chord symbols become the preselected values of
                    ' the four combo boxes.
                    Dim trussTypeChords = New Database.TrussTypeChords(trussType)
                    chordTypes.SetDataSource(cbTopChords, chordTypes.TopChordTypes, trussTypeChords.TopChordType)
                    chordTypes.SetDataSource(cbBottomChords, chordTypes.BottomChordTypes, trussTypeChords.BottomChordType)
                    chordTypes.SetDataSource(cbDiagonalWebs, chordTypes.DiagonalChordTypes, trussTypeChords.DiagonalChordType)
                    chordTypes.SetDataSource(cbVerticalWebs, chordTypes.VerticalChordTypes, trussTypeChords.VerticalChordType)

                    ' Seeds the shared chord set with the selected type, so a following Create
                    ' starts from its chords; any exception here is ignored.
                    Try
                        m_trussTypeChords.TrussType = trussType ' family symbol
                    Catch ex As Exception

                    End Try
                End If
                TypeInfoToForm(info)
                ButtonDelete.Enabled = True
                ' Grey items are the types missing from some families, so only they get the Create
                ' missing types button.
                If ListViewTypes.SelectedItems(0).ForeColor = Drawing.Color.DimGray Then
                    ButtonCreateMissingTypes.Visible = True
                Else
                    ButtonCreateMissingTypes.Visible = False
                End If
            Else
                ' Only the dimension fields are cleared here; the angle fields keep their last
                ' values.
                TextBoxTypeName.Text = ""
                TextBoxTrussB.Text = ""
                TextBoxTopChordH.Text = ""
                TextBoxVerticalWebH.Text = ""
                TextBoxDiagonalWebH.Text = ""
                TextBoxBottomChordH.Text = ""
                TextBoxTopChordB.Text = ""
                TextBoxVerticalWebB.Text = ""
                TextBoxDiagonalWebB.Text = ""
                TextBoxBottomChordB.Text = ""
                ButtonDelete.Enabled = False
                ButtonCreateMissingTypes.Visible = False

                cbBottomChords.DataSource = Nothing
                cbDiagonalWebs.DataSource = Nothing
                cbTopChords.DataSource = Nothing
                cbVerticalWebs.DataSource = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when any visible dimension field fails validation; otherwise copies the nine
    ''' dimension texts into a new info object. The angle fields are not read.
    ''' </summary>
    Private Function TypeInfoFromForm(showError As Boolean, forCalc As Boolean) As TrussTypeInfo
        If Not CheckFields(showError, forCalc) Then Return Nothing
        Dim info As New TrussTypeInfo
        info.b = TextBoxTrussB.Text
        info.TopChordH = TextBoxTopChordH.Text
        info.VerticalWebH = TextBoxVerticalWebH.Text
        info.DiagonalWebH = TextBoxDiagonalWebH.Text
        info.BottomChordH = TextBoxBottomChordH.Text
        info.TopChordB = TextBoxTopChordB.Text
        info.VerticalWebB = TextBoxVerticalWebB.Text
        info.DiagonalWebB = TextBoxDiagonalWebB.Text
        info.BottomChordB = TextBoxBottomChordB.Text
        Return info
    End Function

    ''' <summary>
    ''' Writes an info object into all dimension and angle fields, then validates them without a
    ''' message box.
    ''' </summary>
    Private Sub TypeInfoToForm(info As TrussTypeInfo)
        Try
            ' Throws when nothing is selected, as in edit mode after Create clears the selection;
            ' the name box then keeps its current text.
            TextBoxTypeName.Text = ListViewTypes.SelectedItems(0).Tag
        Catch ex As Exception
        End Try
        TextBoxTrussB.Text = info.b
        TextBoxTopChordH.Text = info.TopChordH
        TextBoxVerticalWebH.Text = info.VerticalWebH
        TextBoxDiagonalWebH.Text = info.DiagonalWebH
        TextBoxBottomChordH.Text = info.BottomChordH
        TextBoxTopChordB.Text = info.TopChordB
        TextBoxVerticalWebB.Text = info.VerticalWebB
        TextBoxDiagonalWebB.Text = info.DiagonalWebB
        TextBoxBottomChordB.Text = info.BottomChordB
        TextBoxTopChordAngle.Text = info.AngleTop
        TextBoxBottomChordAngle.Text = info.AngleBottom
        TextBoxDiagonalWebAngle.Text = info.AngleDiagonal
        TextBoxVerticalWebAngle.Text = info.AngleVertical
        CheckFields(False, True)
    End Sub

    ''' <summary>
    ''' Applies m_editmode to the controls. The dimension fields are read-only in both modes,
    ''' because their values come only from the chord selections.
    ''' </summary>
    Private Sub RefreshFormByEditMode()
        MyGUI.ReadOnlyField(TextBoxTypeName, True)
        MyGUI.ReadOnlyField(TextBoxTrussB, True)
        MyGUI.ReadOnlyField(TextBoxTopChordH, True)
        MyGUI.ReadOnlyField(TextBoxVerticalWebH, True)
        MyGUI.ReadOnlyField(TextBoxDiagonalWebH, True)
        MyGUI.ReadOnlyField(TextBoxBottomChordH, True)
        MyGUI.ReadOnlyField(TextBoxTopChordB, True)
        MyGUI.ReadOnlyField(TextBoxVerticalWebB, True)
        MyGUI.ReadOnlyField(TextBoxDiagonalWebB, True)
        MyGUI.ReadOnlyField(TextBoxBottomChordB, True)

        cbBottomChords.Enabled = m_editmode
        cbDiagonalWebs.Enabled = m_editmode
        cbTopChords.Enabled = m_editmode
        cbVerticalWebs.Enabled = m_editmode

        RadioButtonTypeRoof.Enabled = Not m_editmode
        RadioButtonTypeFloor.Enabled = Not m_editmode
        RadioButtonGroupHipFrame.Enabled = Not m_editmode
        RadioButtonGroupCantileverFrame.Enabled = Not m_editmode

        RadioButtonGroupGable.Enabled = Not m_editmode
        RadioButtonGroupHipGirder.Enabled = Not m_editmode
        RadioButtonGroupValley.Enabled = Not m_editmode

        RadioButtonGroupAll.Enabled = Not m_editmode
        RadioButtonGroupCommon.Enabled = Not m_editmode
        RadioButtonGroupHipEnd.Enabled = Not m_editmode
        RadioButtonGroupJack.Enabled = Not m_editmode
        RadioButtonGroupMonoPitch.Enabled = Not m_editmode

        RadioButtonGroupHipGirder.Enabled = Not m_editmode
        RadioButtonGroupValley.Enabled = Not m_editmode
        RadioButtonGroupGable.Enabled = Not m_editmode
        RadioButtonGroupScissors.Enabled = Not m_editmode
        RadioButtonGroupSpecialMultitype.Enabled = Not m_editmode

        ListViewTypes.Enabled = Not m_editmode

        ButtonCreate.Enabled = Not m_editmode
        ButtonDelete.Enabled = Not m_editmode
        ButtonOK.Enabled = Not m_editmode
        ButtonCreateOK.Visible = m_editmode
        ButtonCreateCancel.Visible = m_editmode
    End Sub

    ''' <summary>
    ''' In edit mode, recomputes the type name from the fields, blanking it when any field is
    ''' invalid; outside edit mode it does nothing.
    ''' </summary>
    Private Sub RefreshTypeName()
        If m_editmode = True Then
            Dim info = TypeInfoFromForm(False, False)
            If info Is Nothing Then
                TextBoxTypeName.Text = ""
                Return
            End If
            TextBoxTypeName.Text = m_worker.ComposeTypeName(info)
        End If
    End Sub

    ''' <summary>
    ''' Prefix for group names: empty for roof, "F_" for floor, so Floor plus Common gives
    ''' "F_Common". RefreshGroup also treats the empty result as roof.
    ''' </summary>
    Private Function CurrentType() As String
        If RadioButtonTypeRoof.Checked Then Return ""
        If RadioButtonTypeFloor.Checked Then Return "F" & "_"
        Return ""
    End Function

    ''' <summary>
    ''' Group key passed to the worker; "All" is never prefixed, and "All" is also the fallback when
    ''' no group button is checked.
    ''' </summary>
    Private Function CurrentGroup() As String
        If RadioButtonGroupAll.Checked = True Then Return "All"
        If RadioButtonGroupCommon.Checked = True Then Return CurrentType() & "Common"
        If RadioButtonGroupHipEnd.Checked = True Then Return CurrentType() & "HipEnd"
        If RadioButtonGroupJack.Checked = True Then Return CurrentType() & "Jack"
        If RadioButtonGroupMonoPitch.Checked = True Then Return CurrentType() & "MonoPitch"
        If RadioButtonGroupHipGirder.Checked = True Then Return CurrentType() & "HipGirder"
        If RadioButtonGroupValley.Checked = True Then Return CurrentType() & "Valley"
        If RadioButtonGroupGable.Checked = True Then Return CurrentType() & "Gable"
        If RadioButtonGroupHipFrame.Checked = True Then Return CurrentType() & "HipFrame"
        If RadioButtonGroupScissors.Checked = True Then Return CurrentType() & "Scissors"
        If RadioButtonGroupSpecialMultitype.Checked = True Then Return CurrentType() & "SpecialMultitype"
        If RadioButtonGroupCantileverFrame.Checked = True Then Return CurrentType() & "Cantilever"
        Return "All"
    End Function

    ''' <summary>
    ''' Uses And rather than AndAlso, so every field is checked and can show its own error even
    ''' after an earlier field fails.
    ''' </summary>
    Private Function CheckFields(showError As Boolean, forCalc As Boolean) As Boolean
        Dim ok = True
        ok = ok And CheckField(TextBoxTrussB, showError, forCalc)
        ok = ok And CheckField(TextBoxTopChordH, showError, forCalc)
        ok = ok And CheckField(TextBoxVerticalWebH, showError, forCalc)
        ok = ok And CheckField(TextBoxDiagonalWebH, showError, forCalc)
        ok = ok And CheckField(TextBoxBottomChordH, showError, forCalc)
        ok = ok And CheckField(TextBoxTopChordB, showError, forCalc)
        ok = ok And CheckField(TextBoxVerticalWebB, showError, forCalc)
        ok = ok And CheckField(TextBoxDiagonalWebB, showError, forCalc)
        ok = ok And CheckField(TextBoxBottomChordB, showError, forCalc)

        Return ok
    End Function

    ''' <summary>
    ''' check control value
    ''' </summary>
    ''' <param name="ctrl">control-reference</param>
    ''' <param name="showError">true -> show messagebox, false -> no messagebox</param>
    ''' <returns>true if OK</returns>
    Private Function CheckField(ByVal ctrl As TextBox,
                       Optional ByVal showError As Boolean = False,
                       Optional ByVal forCalc As Boolean = False) As Boolean
        ' Hidden fields never block validation.
        If ctrl.Visible = False Then Return True
        ' Message mode: showError wins over forCalc, and with neither set the library default is
        ' used.
        Dim mode = TriState.UseDefault
        If forCalc Then mode = TriState.False
        If showError Then mode = TriState.True
        ' Decimal places for the check come from the project's length rounding.
        Dim digits = Util.GuiUnits.RoundLength(Util.MyUnitType.Length, Util.MyUnitSystem.Project)

        Select Case ctrl.Name
            Case "TextBoxTrussB", "TextBoxTopChordH", "TextBoxVerticalWebH", "TextBoxDiagonalWebH", "TextBoxBottomChordH",
                 "TextBoxTopChordB", "TextBoxVerticalWebB", "TextBoxDiagonalWebB", "TextBoxBottomChordB"
                ' Accepts 20 to 500 millimetres, converted to project units and rounded to whole
                ' units.
                Return MyGUI.CheckNumber(ctrl, Math.Round(Util.GuiUnits.MillimetersToUserUnits(20, Util.MyUnitSystem.Project)), Math.Round(Util.GuiUnits.MillimetersToUserUnits(500, Util.MyUnitSystem.Project)), mode, digits)
            ' A field name not in the list above shows an error box and fails the check.
            Case Else
                MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Enters create mode, using the selected type's sizes as the template for the new type.
    ''' </summary>
    Private Sub ButtonCreate_Click(sender As Object, e As EventArgs) Handles ButtonCreate.Click
        ' toto zober tvoj napr Common typ v tom zozname a zober z neho rozmer a zresetuj rozmery
        Try
            infoForCreateNewType = m_worker.GetGroupTypeInfo(ListViewTypes.SelectedItems(0).Tag)
        Catch ex As Exception

        End Try

        ' Edit mode is set before the selection is cleared, so the SelectedIndexChanged handler's
        ' RefreshType does nothing and the fields keep the template values.
        m_editmode = True
        ' vyselectovanie vybraneho itemu v ListView hodnote je potlacena pri vytvarani noveho typu
        ' hodnota je prazdna
        ListViewTypes.SelectedItems.Clear()
        RefreshFormByEditMode()
        RefreshTypeName()
        TextBoxTrussB.Focus()

        ' Analytics label, e.g. Floor with Jack gives
        ' "TrussDatabaseManagerFloorTrussesTrussSettingsJackTypes".
        Dim mainParentName = GetMainParentName()
        Dim trussSetttingsParentName = GetTrussSettingsParentName()
        GalvoLio.DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CreateNewTypeBtn", $"TrussDatabaseManager{mainParentName}TrussSettings{trussSetttingsParentName}Types")
    End Sub

    Private Sub ButtonCreateOK_Click(sender As Object, e As EventArgs) Handles ButtonCreateOK.Click
        ' Validates with messages; an invalid field aborts before any name is built or anything is
        ' created.
        Dim info = TypeInfoFromForm(True, False)
        If info Is Nothing Then Exit Sub
        Dim typename = m_worker.ComposeTypeName(info)
        ' A name already in the current list is rejected; only the list shown for the current
        ' group is checked.
        If ListViewTypes.Items.ContainsKey(typename) Then
            MsgBox("Type '" & typename & "' already exists.", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        ' Returns how many types were created; the chosen chords and the template info go along
        ' with the new dimensions.
        Dim count = m_worker.CreateGroupType(typename, info, True, m_trussTypeChords, infoForCreateNewType)

        ' Edit mode is cleared before the reload, so RefreshType fills the fields again for the
        ' reselected type.
        m_editmode = False
        ReLoadForm()
        ' The new type is reselected only if it appears in the current group's list.
        If ListViewTypes.Items.ContainsKey(typename) Then
            ListViewTypes.Items(typename).Selected = True
        End If
        ListViewTypes.Focus()
        MsgBox("Created " & count & " types.", MsgBoxStyle.Information, Text)

        Dim mainParentName = GetMainParentName()
        Dim trussSetttingsParentName = GetTrussSettingsParentName()
        GalvoLio.DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CreateBtn", $"TrussDatabaseManager{mainParentName}TrussSettings{trussSetttingsParentName}TypeConfiguration")
    End Sub

    ''' <summary>
    ''' Leaves create mode; because Create cleared the selection, RefreshType then clears the fields
    ''' and disables Delete.
    ''' </summary>
    Private Sub ButtonCreateCancel_Click(sender As Object, e As EventArgs) Handles ButtonCreateCancel.Click
        m_editmode = False
        RefreshFormByEditMode()
        RefreshType()

        ListViewTypes.Focus()

        Dim mainParentName = GetMainParentName()
        Dim trussSetttingsParentName = GetTrussSettingsParentName()
        GalvoLio.DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("CancelBtn", $"TrussDatabaseManager{mainParentName}TrussSettings{trussSetttingsParentName}TypeConfiguration")
    End Sub

    Private Sub TextBoxTrussB_Leave(sender As Object, e As EventArgs) Handles TextBoxTrussB.Leave
        RefreshTypeName()
    End Sub

    ''' <summary>
    ''' Any of these fields losing focus recomputes the type name while composing.
    ''' </summary>
    Private Sub TextBoxTopChordH_Leave(sender As Object, e As EventArgs) Handles TextBoxTopChordH.Leave,
        TextBoxBottomChordB.Leave,
        TextBoxDiagonalWebB.Leave,
        TextBoxVerticalWebB.Leave,
        TextBoxTopChordB.Leave,
        TextBoxBottomChordAngle.Leave,
        TextBoxDiagonalWebAngle.Leave,
        TextBoxVerticalWebAngle.Leave,
        TextBoxTopChordAngle.Leave
        RefreshTypeName()
    End Sub

    Private Sub TextBoxVerticalWebH_Leave(sender As Object, e As EventArgs) Handles TextBoxVerticalWebH.Leave
        RefreshTypeName()
    End Sub

    Private Sub TextBoxDiagonalWebH_Leave(sender As Object, e As EventArgs) Handles TextBoxDiagonalWebH.Leave
        RefreshTypeName()
    End Sub

    Private Sub TextBoxBottomChordH_Leave(sender As Object, e As EventArgs) Handles TextBoxBottomChordH.Leave
        RefreshTypeName()
    End Sub

    ''' <summary>
    ''' Deletes only on Yes; No and Cancel leave the model as it was.
    ''' </summary>
    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If ListViewTypes.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox("Delete '" & ListViewTypes.SelectedItems(0).Tag & "' type?", MsgBoxStyle.YesNoCancel, "Delete type") = vbYes Then
            ' The worker returns how many types were removed, which is reported after the list is
            ' reloaded.
            Dim deleteCount = m_worker.DeleteGroupType(ListViewTypes.SelectedItems(0).Tag)
            ReLoadForm()
            ListViewTypes.Focus()
            MsgBox("Deleted " & deleteCount & " types.", MsgBoxStyle.Information, Text)

            Dim mainParentName = GetMainParentName()
            Dim trussSetttingsParentName = GetTrussSettingsParentName()
            GalvoLio.DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("DeleteTypeBtn", $"TrussDatabaseManager{mainParentName}TrussSettings{trussSetttingsParentName}Types")
        End If
    End Sub

    ''' <summary>
    ''' Shows a 111 by 111 pixel preview of the selected type, except when the group is "All"; with
    ''' no selection the lookup throws and the image stays as it was.
    ''' </summary>
    Private Sub ListViewTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewTypes.SelectedIndexChanged
        RefreshType()
        Try
            If CurrentGroup() = "All" Then
                Exit Try
            End If
            PictureBoxTrussType.Image = m_worker.m_GroupTypes(ListViewTypes.SelectedItems(0).Tag).GetPreviewImage(New Drawing.Size(111, 111))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For a grey type, recreates it where missing, from its own stored info, without a chord set
    ''' or template.
    ''' </summary>
    Private Sub ButtonCreateMissingTypes_Click(sender As Object, e As EventArgs) Handles ButtonCreateMissingTypes.Click
        If ListViewTypes.SelectedItems(0).ForeColor = Drawing.Color.DimGray Then
            Dim typename As String = ListViewTypes.SelectedItems(0).Tag
            Dim info As TrussTypeInfo = m_worker.GetGroupTypeInfo(typename)
            ' False and the two Nothing arguments distinguish this from a new-type creation in
            ' ButtonCreateOK.
            Dim count = m_worker.CreateGroupType(typename, info, False, Nothing, Nothing)
            ReLoadForm()
            If ListViewTypes.Items.ContainsKey(typename) Then
                ListViewTypes.Items(typename).Selected = True
            End If
            ListViewTypes.Focus()
            MsgBox("Created " & count & " types.", MsgBoxStyle.Information, Text)
        End If
    End Sub
#End Region

#Region "On OK click"
    ''' <summary>
    ''' Closes with OK; the analytics event is sent after Close has been called.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        GalvoLio.DataAnalytics.GoogleAnalytics.Ga4Helper.SendSuccessEventToGa("OkBtn", "TrussDatabaseManager")
    End Sub
#End Region

#Region "group"

    Private Sub RadioButtonGroupAll_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupAll.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupCommon_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupCommon.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupHipEnd_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupHipEnd.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupJack_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupJack.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupHipGirder_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupHipGirder.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupValley_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupValley.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupGable_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupGable.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupHipFrame_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupHipFrame.Click, RadioButtonGroupCantileverFrame.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupMonoPitch_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupMonoPitch.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupScissors_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupScissors.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonTypeRoof_Click(sender As Object, e As EventArgs) Handles RadioButtonTypeRoof.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonTypeFloor_Click(sender As Object, e As EventArgs) Handles RadioButtonTypeFloor.Click
        RefreshGroup()
    End Sub

    Private Sub RadioButtonGroupSpecialMultitype_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupSpecialMultitype.Click
        RefreshGroup()
    End Sub

#End Region

    Private Sub DialogTrussDatabaseManager_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    ''' <summary>
    ''' Mirrors the top chord width into the truss width, e.g. top chord B "45" makes truss B "45";
    ''' angle field changes trigger the same copy.
    ''' </summary>
    Private Sub TextBoxTopChordB_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTopChordB.TextChanged,
        TextBoxVerticalWebAngle.TextChanged,
        TextBoxTopChordAngle.TextChanged,
        TextBoxDiagonalWebAngle.TextChanged,
        TextBoxBottomChordAngle.TextChanged
        Try
            TextBoxTrussB.Text = TextBoxTopChordB.Text
        Catch ex As Exception
        End Try
    End Sub

#Region "comboboxes"
    ' ComboBox selection changed event handler
    Private Sub cbTopChords_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTopChords.SelectedIndexChanged
        ' Combo items are DataRowView rows whose "type" column holds a FamilySymbol; when the
        ' combo has no item the cast throws and the chord set is left unchanged.
        Try
            Dim selectedRow As DataRowView = CType(cbTopChords.SelectedItem, DataRowView)
            m_trussTypeChords.TopChordType = CType(selectedRow("type"), FamilySymbol)
        Catch ex As Exception
        End Try
        RefreshChordTypes()
    End Sub

    Private Sub cbVerticalWebs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbVerticalWebs.SelectedIndexChanged
        Try
            Dim selectedRow As DataRowView = CType(cbVerticalWebs.SelectedItem, DataRowView)
            m_trussTypeChords.VerticalChordType = CType(selectedRow("type"), FamilySymbol)
        Catch ex As Exception
        End Try
        RefreshChordTypes()
    End Sub

    Private Sub cbDiagonalWebs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDiagonalWebs.SelectedIndexChanged
        Try
            Dim selectedRow As DataRowView = CType(cbDiagonalWebs.SelectedItem, DataRowView)
            m_trussTypeChords.DiagonalChordType = CType(selectedRow("type"), FamilySymbol)
        Catch ex As Exception
        End Try
        RefreshChordTypes()
    End Sub

    Private Sub cbBottomChords_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBottomChords.SelectedIndexChanged
        Try
            Dim selectedRow As DataRowView = CType(cbBottomChords.SelectedItem, DataRowView)
            m_trussTypeChords.BottomChordType = CType(selectedRow("type"), FamilySymbol)
        Catch ex As Exception
        End Try
        RefreshChordTypes()
    End Sub

    ''' <summary>
    ''' While composing, derives sizes from the chosen chord symbols, converts them to user units,
    ''' shows them and sets the name from the info itself; any exception leaves the fields as they
    ''' were.
    ''' </summary>
    Public Sub RefreshChordTypes()
        Try
            If m_editmode Then
                Dim info = m_trussTypeChords.GetInfo()
                TypeInfoToForm(info.TypeInfoUserUnits(info))
                TextBoxTypeName.Text = info.ComposeName()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Sub RadioButtonTypeFloor_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonTypeFloor.CheckedChanged
    End Sub

    Private Sub RadioButtonGroupHipEnd_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonGroupHipEnd.CheckedChanged
    End Sub

    ''' <summary>
    ''' Analytics label: "FloorTrusses" when floor is checked, otherwise "RoofTrusses".
    ''' </summary>
    Private Function GetMainParentName() As String
        Dim result = "RoofTrusses"
        If RadioButtonTypeFloor.Checked Then
            result = "FloorTrusses"
        End If

        Return result
    End Function

    ''' <summary>
    ''' Analytics label for the group; Gable maps to "GableEnd", HipGirder to "CornerGirder", and
    ''' All, Common, HipFrame and Cantilever all fall back to "Common".
    ''' </summary>
    Private Function GetTrussSettingsParentName() As String
        Dim result = "Common"
        If RadioButtonGroupScissors.Checked Then
            result = "Scissors"
        ElseIf RadioButtonGroupGable.Checked Then
            result = "GableEnd"
        ElseIf RadioButtonGroupMonoPitch.Checked Then
            result = "MonoPitch"
        ElseIf RadioButtonGroupSpecialMultitype.Checked Then
            result = "SpecialMultitype"
        ElseIf RadioButtonGroupHipEnd.Checked Then
            result = "HipEnd"
        ElseIf RadioButtonGroupJack.Checked Then
            result = "Jack"
        ElseIf RadioButtonGroupHipGirder.Checked Then
            result = "CornerGirder"
        ElseIf RadioButtonGroupValley.Checked Then
            result = "Valley"
        End If

        Return result
    End Function

End Class
