' Holds the load-time setup and per-group settings logic of the truss design settings dialog. On
' load, the form fills its controls from values stored under the current package and component id,
' applies fixed choices when the global metal flag is set, and fills the roof and floor default
' truss type combo boxes. The shared getters read numeric limits from that same key path and fall
' back to built-in defaults. Each group radio button maps to a group name, and that name selects a
' family-type list in m_tempConfig. LoadConfig and SaveTempConfig move values between that list's
' selected entry and the text fields, and m_lastGroup and m_lastFamilyTypeSelectedIndex record
' which entry is on screen.
Imports GalvoLio.ElementExtentions
Imports Tallenex.Revit.Libs
Imports Autodesk.Revit.DB

Partial Public Class DialogTrussDesignSettings
    Inherits System.Windows.Forms.Form

    Private Sub DialogConfigTrusses_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The document has to be assigned before InitializeConfiguration runs, because the user
        ' control starts from it.
        UcConfigureTrussEndsAndOverhang1.m_doc = m_Doc

        UcConfigureTrussEndsAndOverhang1.InitializeConfiguration()

        ' Both default-type combo boxes are filled here, before RefreshType and RefreshGroup set
        ' up the group-specific part of the form.
        LoadDefautTrussType()

        RefreshType()
        RefreshGroup()

        ' In metal mode the image list is changed before ComboBoxInit binds it to the cope combo
        ' box, so the combo box is built on the changed list.
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            ' Each RemoveAt(0) moves the remaining images down by one, so these three calls drop
            ' the first three images.
            ImageListBeams.Images.RemoveAt(0)
            ImageListBeams.Images.RemoveAt(0)
            ImageListBeams.Images.RemoveAt(0)
            ' ImageList.Images has no insert-at-position overload, so these calls add to the end
            ' of the collection, and the 0 and 1 become the image keys.
            ImageListBeams.Images.Add(0, My.Resources.Cut_Standard_Metal)
            ImageListBeams.Images.Add(1, My.Resources.Cut_Standard_Metal)
        End If

        MyGUI.ComboBoxInit(ComboBoxCopeType, ImageListBeams, Nothing, False)

        ' Assigning the Double from GetCopeTrussesByParams to Checked converts it, so 0 gives
        ' unchecked and any other value gives checked.
        CheckBoxCopeTrussesByParams.Checked = GetCopeTrussesByParams()

        CheckBoxRecalculateBottomChord.Checked = MyConfigReg.LoadLastValue(
            CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "CheckBoxRecalculateBottomChord", False)

        Dim GenConfigCopeWebVerticalCutType As Boolean = MyConfigReg.LoadLastValue(
                        CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCopeWebVerticalCutType", CoreConst.Cope_WebVerticalCutType)

        ' The cope type index comes from two stored flags. Coping by parameters with the vertical
        ' web cut off gives 1, coping by parameters with it on gives 2, and no coping by
        ' parameters gives 0 whatever the vertical flag is.
        If (CheckBoxCopeTrussesByParams.Checked And GenConfigCopeWebVerticalCutType = False) Then
            ComboBoxCopeType.SelectedIndex = 1
        ElseIf (CheckBoxCopeTrussesByParams.Checked And GenConfigCopeWebVerticalCutType = True) Then
            ComboBoxCopeType.SelectedIndex = 2
        Else
            ComboBoxCopeType.SelectedIndex = 0
        End If

        ' Metal mode overrides the choice made above. The cope type is forced to index 1 and
        ' locked, and the checkbox is read again, which in metal mode always gives unchecked.
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            ImageListBeams.Images.SetKeyName(0, "Cut_NoCut_Metal.png")
            ImageListBeams.Images.SetKeyName(1, "Cut_Standard_Metal.png")
            ComboBoxCopeType.SelectedIndex = 1
            ComboBoxCopeType.Enabled = False   'DO NOT CHANGE !!!!!
            CheckBoxCopeTrussesByParams.Checked = GetCopeTrussesByParams()
            CheckBoxCopeTrussesByParams.Enabled = False 'DO NOT CHANGE !!!!!
        End If

        CheckBoxSEP.Checked = CoreConst.SEP
        ' Each of these getters falls back to its built-in default, so the text boxes are filled
        ' even when nothing has been stored.
        TextBoxMaxBchLength.GuiValue = GetMaxBottomChordLength()
        TextBoxMaxBchLengthFloor.GuiValue = GetMaxBottomChordLengthFloor()
        TextBoxMaxOverhangSearchDist.GuiValue = GetMaxOverhangSearchDistance()
        ' Any exception while reading the heel ratio is swallowed, so the text box keeps its
        ' designer value.
        Try
            TextBoxHeelRatio.Text = GetHeelRatio().ToString
        Catch ex As Exception
        End Try

        Try
            ' TOP_FACE_NEW picks where the top-face setting comes from: the registry path used by
            ' the other settings, or the configuration saved in the project information. Any
            ' failure leaves the checkbox unchanged.
            If TOP_FACE_NEW Then
                CheckBoxAttachTrussToRoofTopFaces.Checked = MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigTopFaces", CoreConst.Attach_truss_to_top_Face)
            Else
                GetTrussAndOverhangConfig()
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' In metal mode this sets the shared CoreConst flag to False and returns False, which becomes
    ''' 0 as a Double. Otherwise it returns the stored flag, passing the current CoreConst value as
    ''' the fallback, and a failed read leaves it at True.
    ''' </summary>
    Public Shared Function GetCopeTrussesByParams() As Double
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            CoreConst.Cope_Truss_Elements_By_Params = False
            Return False
        End If

        Dim p As Boolean = True

        Try
            p = MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCopeTrussesByParams", CoreConst.Cope_Truss_Elements_By_Params)
        Catch ex As Exception
        End Try

        Return p

    End Function

    Public Shared Function GetMaxOverhangSearchDistance() As Double
        ' The default is 4 in both modes, so the metal branch does not change the result.
        Dim MaxOverhangSearchDist As Double = 4 ' feets
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then MaxOverhangSearchDist = 4

        Try
            ' Double.TryParse writes 0 to its output argument when parsing fails, so a stored
            ' value that is not a number gives 0, not the default.
            Double.TryParse(MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MaxOverhangSearchDist", MaxOverhangSearchDist), MaxOverhangSearchDist)
        Catch ex As Exception
        End Try

        Return MaxOverhangSearchDist
    End Function

    ''' <summary>
    ''' Reads from the "MaxBotomChordLength" entry, which is spelled as written and must match the
    ''' name the value is saved under. The default is 20, or the fixed metal value when the metal
    ''' flag is set.
    ''' </summary>
    Public Shared Function GetMaxBottomChordLength() As Double
        Dim MaxBottomChordLength As Double = 20 ' feets
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then MaxBottomChordLength = 49.2125984

        Try
            Double.TryParse(
                MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MaxBotomChordLength", MaxBottomChordLength),
                MaxBottomChordLength)
        Catch ex As Exception
        End Try

        Return MaxBottomChordLength
    End Function

    ''' <summary>
    ''' Works like GetMaxBottomChordLength but reads the separate "MaxBotomChordLengthFloor" entry,
    ''' so roof and floor limits are stored apart while sharing the same defaults.
    ''' </summary>
    Public Shared Function GetMaxBottomChordLengthFloor() As Double
        Dim MaxBottomChordLength As Double = 20 ' feets
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then MaxBottomChordLength = 49.2125984

        Try
            Double.TryParse(
                MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MaxBotomChordLengthFloor", MaxBottomChordLength),
                MaxBottomChordLength)
        Catch ex As Exception
        End Try

        Return MaxBottomChordLength
    End Function

    ''' <summary>
    ''' Returns the stored "MinHeelRatio" with a default of 2. As in the other getters, text that
    ''' does not parse gives 0, and an exception during the read keeps 2.
    ''' </summary>
    Public Shared Function GetHeelRatio() As Double

        Dim minHeelRatio As Double = 2

        Try
            Double.TryParse(
            MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MinHeelRatio", minHeelRatio),
                 minHeelRatio)
        Catch ex As Exception
        End Try

        Return minHeelRatio
    End Function


    ''' <summary>
    ''' Returns 0 when the heel is lower than ratio times chord height, and -1 otherwise. With a
    ''' ratio of 2 and tchH 0.5, a heel of 0.8 is below 1.0 and gives 0, while a heel of 1.2 gives
    ''' -1. A heel exactly equal to the limit counts as valid.
    ''' </summary>
    Public Shared Function IsValidHellHeightByHeelRatio(heelHeight As Double, tchH As Double) As Double

        Dim minHeelRatio = GetHeelRatio()

        If heelHeight < minHeelRatio * tchH Then
            Return 0
        Else
            Return -1
        End If

    End Function

    Private Sub LoadDefautTrussType()

        ' The dictionary maps each type name to a flag. False marks types that are missing from
        ' some families, and those get a suffix in the display text.
        Dim TrussTypes As Dictionary(Of String, Boolean) = LoadTrussGroupTypes("", "All", m_TrussTypesGrouped, m_GroupTypesDatabase)

        Dim table1 = New Data.DataTable
        table1.Columns.Add("name", GetType(String))
        table1.Columns.Add("tag", GetType(String))


        cbGenTrussTypes.Items.Clear()
        For Each item In TrussTypes
            Dim name As String = item.Key
            If item.Value = False Then
                name = name & " (not in all families)"
            End If
            ' The display text goes in "name" and the plain key in "tag", so the suffix never
            ' affects value lookups.
            table1.Rows.Add(name, item.Key)
        Next

        cbGenTrussTypes.DataSource = table1
        cbGenTrussTypes.ValueMember = "tag"
        cbGenTrussTypes.DisplayMember = "name"

        ' With the "tag" column as ValueMember, the project's saved default type is selected by
        ' its composed name. If nothing is saved, the selection stays where data binding put it.
        m_project_specific_settings = GalvoLio.Truss.AssemblyTT.Roof.Persistance.ProjectSpecificSettings.GetTrussInstanceInfo(m_Doc.ProjectInformation, True, Nothing)

        If m_project_specific_settings IsNot Nothing AndAlso m_project_specific_settings.DefaultType IsNot Nothing Then
            cbGenTrussTypes.SelectedValue = m_project_specific_settings.DefaultType.ComposeName()
        End If

        ' The handler is called directly so that anything depending on the selection is updated
        ' even when setting SelectedValue raised no change event.
        cbGenTrussTypes_SelectedIndexChanged(cbGenTrussTypes, Nothing)

        LoadDefautFloorTrussType()

    End Sub

    Private Sub LoadDefautFloorTrussType()

        ' Same steps as LoadDefautTrussType, but for the "FLOOR" group and its own database field.
        Dim TrussTypes As Dictionary(Of String, Boolean) = LoadTrussGroupTypes("", "FLOOR", m_TrussTypesGrouped, m_GroupTypesDatabaseFloor)

        Dim table1 = New Data.DataTable
        table1.Columns.Add("name", GetType(String))
        table1.Columns.Add("tag", GetType(String))

        cbGenFloorTrussTypes.Items.Clear()
        For Each item In TrussTypes
            Dim name As String = item.Key
            If item.Value = False Then
                name = name & " (not in all families)"
            End If
            table1.Rows.Add(name, item.Key)
        Next

        cbGenFloorTrussTypes.DataSource = table1
        cbGenFloorTrussTypes.ValueMember = "tag"
        cbGenFloorTrussTypes.DisplayMember = "name"

        ' This reloads and overwrites m_project_specific_settings, so after loading the field
        ' holds the result of this second read.
        m_project_specific_settings = GalvoLio.Truss.AssemblyTT.Roof.Persistance.ProjectSpecificSettings.GetTrussInstanceInfo(m_Doc.ProjectInformation, True, Nothing)

        If m_project_specific_settings IsNot Nothing AndAlso m_project_specific_settings.DefaultFloorTrussType IsNot Nothing Then
            cbGenFloorTrussTypes.SelectedValue = m_project_specific_settings.DefaultFloorTrussType.ComposeName()
        End If

        cbGenFloorTrussTypes_SelectedIndexChanged(cbGenFloorTrussTypes, Nothing)

    End Sub


    Private Sub GetTrussAndOverhangConfig()

        ' Reads the selected ends-and-overhang configuration from the document's project
        ' information. When none exists, the checkbox keeps its current state.
        Dim res As TrussEndsAndOverhang = TrussEndsOverhangsProjectInfoPersistanse.Init(m_Doc).GetSelectedConfiguration()

        If Not res Is Nothing Then
            CheckBoxAttachTrussToRoofTopFaces.Checked = res.AttachTrussToRoofTopFaces
        End If

    End Sub

    Private Sub RefreshType()
        ' m_lastType holds the type prefix, "" for roof and "F_" for floor, at the time of the
        ' last refresh.
        m_lastType = CurrentType()

    End Sub

    Private Sub RefreshGroup()
        ' Setting the index to -1 makes SaveTempConfig do nothing until LoadConfig records a new
        ' index. This stops a stale index from the previous group being used against the new
        ' group's list.
        m_disableSaveConfig = True
        m_lastFamilyTypeSelectedIndex = -1
        m_lastGroup = CurrentGroup()

        ' The names are compared without a prefix, so only roof groups match. For example, Floor
        ' plus Jack gives "F_Jack", which takes the Else branch and hides these fields.
        If CurrentGroup() = "Jack" Or
           CurrentGroup() = "HipGirder" Or
           CurrentGroup() = "MonoPitch" Then

            LabelBEV.Visible = True
            TextBoxBEV.Visible = True
            LabelBMD.Visible = True
            TextBoxBMD.Visible = True
            LabelBMV.Visible = True
            TextBoxBMV.Visible = True
            ButtonJackExpert.Visible = True

        Else
            ' The VWO label and box are only hidden here. No branch in this method makes them
            ' visible.
            LabelVWO.Visible = False
            TextBoxVWO.Visible = False
            LabelBEV.Visible = False
            TextBoxBEV.Visible = False
            LabelBMD.Visible = False
            TextBoxBMD.Visible = False
            LabelBMV.Visible = False
            TextBoxBMV.Visible = False
            ButtonJackExpert.Visible = False
        End If

        If CurrentGroup() = "Valley" Or
           CurrentGroup() = "Gable" Then
            CheckBoxCentered.Visible = True
        Else
            CheckBoxCentered.Visible = False
        End If

        PictureBoxTrussType.Image = Nothing

        CheckedListBoxFamilyType.Items.Clear()

        ' When the group has no entry in m_tempConfig, the list stays empty. LoadConfig then finds
        ' no selection, loads nothing, and leaves the saved index at -1.
        If m_tempConfig.ContainsKey(CurrentGroup) Then

            For Each item1 In m_tempConfig(CurrentGroup)

                Dim FamilyTypeName = item1.Key

                Me.CheckedListBoxFamilyType.Items.Add(FamilyTypeName)

            Next

            CheckedListBoxFamilyType.SelectedIndex = 0

        End If

        m_disableSaveConfig = False
        LoadConfig(False)

    End Sub

    ''' <summary>
    ''' The returned prefix is put in front of every group name by CurrentGroup. If neither type
    ''' button is checked, it returns the roof prefix "".
    ''' </summary>
    Private Function CurrentType() As String
        If RadioButtonTypeRoof.Checked = True Then
            Return ""
        ElseIf RadioButtonTypeFloor.Checked = True Then
            Return "F_"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The group key is the type prefix followed by the group name, for example "F_Valley" for a
    ''' floor valley. If no group button is checked it returns "", which does not match any group in
    ''' the checks in RefreshGroup.
    ''' </summary>
    Private Function CurrentGroup() As String
        If RadioButtonGroupCommon.Checked = True Then
            Return CurrentType() & "Common"
        ElseIf RadioButtonGroupHipEnd.Checked = True Then
            Return CurrentType() & "HipEnd"
        ElseIf RadioButtonGroupJack.Checked = True Then
            Return CurrentType() & "Jack"
        ElseIf RadioButtonGroupMonoPitch.Checked = True Then
            Return CurrentType() & "MonoPitch"
        ElseIf RadioButtonGroupHipGirder.Checked = True Then
            Return CurrentType() & "HipGirder"
        ElseIf RadioButtonGroupValley.Checked = True Then
            Return CurrentType() & "Valley"
        ElseIf RadioButtonGroupGable.Checked = True Then
            Return CurrentType() & "Gable"
        ElseIf RadioButtonGroupHipFrame.Checked = True Then
            Return CurrentType() & "HipFrame"
        ElseIf RadioButtonGroupScissors.Checked = True Then
            Return CurrentType() & "Scissors"
        ElseIf RadioButtonGroupSpecialMultitype.Checked = True Then
            Return CurrentType() & "SpecialMultitype"
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Makes the numeric and text fields read-only, and disables the Centered and Jack Expert
    ''' controls, unless the modify checkbox is checked.
    ''' </summary>
    Private Sub RefreshTrussConfig()

        MyGUI.ReadOnlyField(Me.TextBoxTypeMark, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxComments, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxDescription, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxSPLM, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxSPLS, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxSPLC, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxVWO, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxBEV, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxBMD, Not Me.CheckBoxModifyTruss.Checked)
        MyGUI.ReadOnlyField(Me.TextBoxBMV, Not Me.CheckBoxModifyTruss.Checked)

        Me.CheckBoxCentered.Enabled = Me.CheckBoxModifyTruss.Checked
        Me.ButtonJackExpert.Enabled = Me.CheckBoxModifyTruss.Checked

    End Sub

    ''' <summary>
    ''' Writes the fields back to the entry that was last shown, found through m_lastGroup and
    ''' m_lastFamilyTypeSelectedIndex and not the current selection. It must therefore run before
    ''' LoadConfig changes that index.
    ''' </summary>
    Private Sub SaveTempConfig()

        Dim group_name = m_lastGroup

        If m_lastFamilyTypeSelectedIndex >= 0 Then

            Dim family_type = CheckedListBoxFamilyType.Items(m_lastFamilyTypeSelectedIndex).ToString

            ' When any numeric field fails validation, no value is saved at all, so the entry
            ' keeps its previous contents.
            If CheckFields(False) Then
                m_tempConfig(group_name)(family_type)("ModifyMode") = CheckBoxModifyTruss.Checked
                m_tempConfig(group_name)(family_type)("TypeMark") = TextBoxTypeMark.Text
                m_tempConfig(group_name)(family_type)("Comments") = TextBoxComments.Text
                m_tempConfig(group_name)(family_type)("Description") = TextBoxDescription.Text
                m_tempConfig(group_name)(family_type)("Centered") = CheckBoxCentered.Checked
                m_tempConfig(group_name)(family_type)("SPLM") = TextBoxSPLM.Text
                m_tempConfig(group_name)(family_type)("SPLS") = TextBoxSPLS.Text
                m_tempConfig(group_name)(family_type)("SPLC") = TextBoxSPLC.Text
                ' The key is "VW_O" while the text box is TextBoxVWO. LoadConfig reads the same
                ' key, so both places have to change together.
                m_tempConfig(group_name)(family_type)("VW_O") = TextBoxVWO.Text
                m_tempConfig(group_name)(family_type)("BMV") = TextBoxBMV.Text
                m_tempConfig(group_name)(family_type)("BMD") = TextBoxBMD.Text
                m_tempConfig(group_name)(family_type)("BEV") = TextBoxBEV.Text
            End If


        End If

    End Sub

    ''' <summary>
    ''' byModifyChecked is True when this is called from the modify checkbox. In that case the mode
    ''' comes from the checkbox, and the radio buttons and checkbox are not written back.
    ''' </summary>
    Private Sub LoadConfig(ByVal byModifyChecked As Boolean)

        Dim modeModify As Boolean = False

        If CheckedListBoxFamilyType.SelectedIndex >= 0 Then

            Dim FamilyTypeName = CheckedListBoxFamilyType.SelectedItem.ToString

            If byModifyChecked Then
                '-- when event On Check was involved. Dont load values
                modeModify = CheckBoxModifyTruss.Checked
            Else
                ' Without a modify check, the mode comes from the "ModifyMode" stored in the
                ' temporary entry for the selected family type.
                modeModify = m_tempConfig(CurrentGroup)(FamilyTypeName)("ModifyMode")
            End If

            ' In modify mode the fields show the edited temporary copy. Otherwise they show the
            ' file configuration from m_TrussTypesConfig.
            If modeModify Then

                Dim configs As Dictionary(Of String, Object) = m_tempConfig(CurrentGroup)(FamilyTypeName)

                TextBoxTypeMark.Text = configs("TypeMark")
                TextBoxComments.Text = configs("Comments")
                TextBoxDescription.Text = configs("Description")

                CheckBoxCentered.Checked = configs("Centered")

                TextBoxSPLM.Text = configs("SPLM")
                TextBoxSPLS.Text = configs("SPLS")
                TextBoxSPLC.Text = configs("SPLC")
                TextBoxVWO.Text = configs("VW_O")
                TextBoxBMV.Text = configs("BMV")
                TextBoxBMD.Text = configs("BMD")
                TextBoxBEV.Text = configs("BEV")


                'no checking for userdata
                If Not byModifyChecked Then
                    ' The two radio buttons are set as opposites, and the checkbox follows the
                    ' stored mode.
                    RadioButtonModeRead.Checked = Not configs("ModifyMode")
                    RadioButtonModeModify.Checked = configs("ModifyMode")

                    CheckBoxModifyTruss.Checked = configs("ModifyMode")

                End If

                CheckFields(False)

            Else

                Dim configs As Dictionary(Of String, Object) = m_TrussTypesConfig(CurrentGroup)(FamilyTypeName)

                TextBoxTypeMark.Text = configs("TypeMark")
                TextBoxComments.Text = configs("Comments")
                TextBoxDescription.Text = configs("Description")

                CheckBoxCentered.Checked = configs("Centered")

                TextBoxSPLM.Text = configs("SPLM")
                TextBoxSPLS.Text = configs("SPLS")
                TextBoxSPLC.Text = configs("SPLC")
                TextBoxVWO.Text = configs("VW_O")
                TextBoxBMV.Text = configs("BMV")
                TextBoxBMD.Text = configs("BMD")
                TextBoxBEV.Text = configs("BEV")


                ' In read mode the radio buttons and checkbox are forced to read and unchecked,
                ' whatever the stored mode was.
                RadioButtonModeRead.Checked = True
                RadioButtonModeModify.Checked = False

                CheckBoxModifyTruss.Checked = False

                CheckFields(False)

                'reset temp config with file on unckeck modify
                m_tempConfig(CurrentGroup)(FamilyTypeName) = MyDictionary.Copy(configs)

            End If

        End If

        ' The index is recorded even when nothing is selected, which gives -1. SaveTempConfig then
        ' skips saving.
        m_lastFamilyTypeSelectedIndex = CheckedListBoxFamilyType.SelectedIndex


        RefreshTrussConfig()

    End Sub

    ''' <summary>
    ''' Checks the seven numeric fields. Errors are shown only when showError is True and modify
    ''' mode is on.
    ''' </summary>
    Private Function CheckFields(showError As Boolean) As Boolean

        Dim isValidData As Boolean = True

        ' A plain And is used instead of AndAlso, so every field is still checked after one fails.
        ' The result is True only if all seven pass.
        isValidData = isValidData And CheckField(TextBoxSPLM, showError And CheckBoxModifyTruss.Checked, False)
        isValidData = isValidData And CheckField(TextBoxSPLS, showError And CheckBoxModifyTruss.Checked, False)
        isValidData = isValidData And CheckField(TextBoxSPLC, showError And CheckBoxModifyTruss.Checked, False)
        isValidData = isValidData And CheckField(TextBoxVWO, showError And CheckBoxModifyTruss.Checked, False)
        isValidData = isValidData And CheckField(TextBoxBMV, showError And CheckBoxModifyTruss.Checked, False)
        isValidData = isValidData And CheckField(TextBoxBMD, showError And CheckBoxModifyTruss.Checked, False)
        isValidData = isValidData And CheckField(TextBoxBEV, showError And CheckBoxModifyTruss.Checked, False)

        Return isValidData

    End Function

End Class
