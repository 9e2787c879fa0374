' Drives a modal dialog that sets a collar beam's section, connection type, elevation and optional
' vertical end cut, working in user length units. The constructor copies every input from a keyed
' dictionary into fields, Load fills the controls from them, and the Leave, Click and selection
' handlers call RefreshFields. RefreshFields recomputes the allowed range for whichever reference
' is active (ridge, level or girder) and rewrites the other two distance boxes from it. ButtonOK
' validates the inputs and writes the results back to the public fields. The three pick buttons
' close the dialog with Retry after serializing the control state, which Load restores through
' ControlsDeSerialize when that state is passed back in.
Imports Autodesk.Revit.DB
Imports GalvoLio.ElementUtils
Imports GalvoLio.Revit.Rafter.Core
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Revit.Libs

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormCollar
    Inherits Tallenex.Mui.Forms.MuiForm

#Region " Properties "

    Public FAMILY_COLLAR_BEAM As String
    Public FAMILY_COLLAR_DOUBLE_BEAM As String
    ''' <summary>
    ''' Single-beam choices for ComboBoxBeamType. Swapped with beamTypesDouble when the connection
    ''' combo reaches the double-beam index.
    ''' </summary>
    Public beamTypes As List(Of StorageClasses.FamilySymbolExt)
    Public beamTypesDouble As List(Of StorageClasses.FamilySymbolExt)
    ''' <summary>
    ''' While False, ComboBoxBeamType_SelectedIndexChanged ignores selection changes. This stops
    ''' rebinding the data source from overwriting B and H with the first item's dimensions.
    ''' </summary>
    Private _proceed As Boolean = True
    ''' <summary>
    ''' Set once the preset CurrentBeamType has been pushed into ComboBoxBeamType, so later
    ''' connection changes no longer force that selection.
    ''' </summary>
    Private _loaded As Boolean = False
    Public CurrentBeamType As StorageClasses.FamilySymbolExt

    ''' <summary>
    ''' Control values serialized by a pick button before closing. When non-null at construction,
    ''' Load replays them over the defaults.
    ''' </summary>
    Public control_data As Dictionary(Of String, Object)
    ''' <summary>
    ''' Tells the caller which pick closed the dialog with Retry: "source beam", "girder" or "beam
    ''' z".
    ''' </summary>
    Public Pick As String
    ''' <summary>
    ''' Levels keyed by elevation. Enumeration order of this sorted dictionary is the item order of
    ''' ComboBoxLevels, so a combo index is matched back to a level by counting entries.
    ''' </summary>
    Private m_LevelList As SortedDictionary(Of Double, Level)
    Private m_TopZ As Double
    Public m_CollarB As Double
    Public m_CollarH As Double
    ''' <summary>
    ''' Connection combo index. In the metal build it is stored as index + 1.
    ''' </summary>
    Public m_CollarType As Byte
    ''' <summary>
    ''' Collar elevation in user units. The level formulas add the collar height to get it, so it
    ''' refers to the collar's upper side.
    ''' </summary>
    Public m_CollarZ As Double
    ''' <summary>
    ''' Non-null only when the elevation is measured from a level. ButtonOK sets it to Nothing for
    ''' the ridge and girder references.
    ''' </summary>
    Public m_CollarHLevel As Level

    Private m_LimitMinZ As Double
    Private m_LimitMaxZ As Double
    ''' <summary>
    ''' Receives a Boolean, so VB stores True as -1 and False as 0, and later tests compare it with
    ''' zero.
    ''' </summary>
    Private m_LimitsZDefined As Double

    Private m_PickedSourceBeamDefined As Boolean
    Private m_PickedSourceBeamB As Double
    Private m_PickedSourceBeamH As Double

    Private m_PickedGirderDefined As Boolean
    Private m_PickedGirderPreDefined As Boolean

    Private m_PickedGirderZ As Double
    Private m_PickedGirderB As Double
    Private m_PickedGirderH As Double

    ''' <summary>
    ''' True when the girder distance is measured from the girder top, False for its bottom. Written
    ''' back by ButtonOK.
    ''' </summary>
    Public m_PickedGirderTop As Boolean

    Private m_PickedBeamZPicked As Boolean = False
    Private m_PickedBeamZPickedNow As Boolean = False
    Private m_PickedBeamZLevelProjectElevation As Double = 0
    Private m_PickedBeamZOffset As Double = 0

    Private m_UpdateMode As Boolean
    Private m_IsCollarToBeamMode As Boolean

    ''' <summary>
    ''' Bounds for the ridge, level and girder distance boxes. RefreshFields recomputes them and
    ''' CheckField reads them when validating against calculated limits.
    ''' </summary>
    Private m_LimitHFromTopMin As Double
    Private m_LimitHFromTopMax As Double
    Private m_LimitHFromLevelMin As Double
    Private m_LimitHFromLevelMax As Double
    Private m_LimitHFromGirderMin As Double
    Private m_LimitHFromGirderMax As Double

    Public m_VerticalCut As Boolean
    Public m_VerticalCutDistance As Double

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Every listed key must be present in data, otherwise the dictionary indexer throws. Lengths
    ''' are expected in user units, except that level elevations are converted from feet here and in
    ''' Load.
    ''' </summary>
    Public Sub New(data As Dictionary(Of String, Object), Optional control_data As Dictionary(Of String, Object) = Nothing)

        InitializeComponent()

        GalvoLio.Utilities.FormUtils.TextRendering.[Set](Me)

        Me.m_UpdateMode = CBool(data("UpdateMode"))
        Me.m_IsCollarToBeamMode = CBool(data("IsCollarToBeamMode"))

        Me.m_LevelList = CType(data("LevelList"), SortedDictionary(Of Double, Level))
        Me.m_CollarB = CDbl(data("CollarB"))
        Me.m_CollarH = CDbl(data("CollarH"))
        Me.m_CollarZ = CDbl(data("CollarZ"))
        Me.m_CollarHLevel = CType(data("CollarHLevel"), Level)
        Me.m_CollarType = CByte(data("CollarType"))
        Me.m_TopZ = CDbl(data("TopZ"))

        Me.m_LimitMinZ = CDbl(data("LimitMinZ"))
        Me.m_LimitMaxZ = CDbl(data("LimitMaxZ"))
        ' The Z limits count as defined when either bound is more than 0.001 from zero. When both
        ' are zero, RefreshFields falls back to fixed ranges instead of calculated ones.
        Me.m_LimitsZDefined = (Math.Abs(Me.m_LimitMinZ) > 0.001) Or (Math.Abs(Me.m_LimitMaxZ) > 0.001)

        Me.m_PickedSourceBeamDefined = CBool(data("PickedSourceBeamDefined"))
        Me.m_PickedSourceBeamB = CDbl(data("PickedSourceBeamB"))
        Me.m_PickedSourceBeamH = CDbl(data("PickedSourceBeamH"))

        Me.m_PickedGirderDefined = CBool(data("PickedGirderDefined"))
        Me.m_PickedGirderPreDefined = CBool(data("PickedGirderPreDefined"))
        Me.m_PickedGirderZ = CDbl(data("PickedGirderZ"))
        Me.m_PickedGirderB = CDbl(data("PickedGirderB"))
        Me.m_PickedGirderH = CDbl(data("PickedGirderH"))
        Me.m_PickedGirderTop = CBool(data("PickedGirderTop"))

        Me.m_PickedBeamZPicked = CBool(data("PickedBeamZPicked"))
        Me.m_PickedBeamZPickedNow = CBool(data("PickedBeamZPickedNow"))
        Me.m_PickedBeamZLevelProjectElevation = CDbl(data("PickedBeamZLevelProjectElevation"))
        Me.m_PickedBeamZOffset = CDbl(data("PickedBeamZOffset"))

        Me.m_VerticalCut = CBool(data("VerticalCut"))
        Me.m_VerticalCutDistance = CDbl(data("VerticalCutDistance"))

        ' In the metal build vertical end cuts are switched off and their group hidden, whatever
        ' data supplied.
        If MetalRafterBuild Then
            Me.m_VerticalCut = False
            m_VerticalCutDistance = 0
            GroupBoxEndCuts.Visible = False
        End If

        Me.control_data = control_data

    End Sub

#End Region

#Region " Form events "

    ''' <summary>
    ''' Order matters. Defaults from the fields go in first, then the serialized control_data
    ''' overrides them, then the girder, collar-to-beam and picked-Z blocks force their own choices,
    ''' and only then are the derived fields and limits computed.
    ''' </summary>
    Private Sub FormCollar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If MetalRafterBuild Then
            ' The metal build drops the first connection image, matching the one-place shift of
            ' the stored type.
            ImageListConnections.Images.RemoveAt(0)
        End If

        Me.ComboBoxConnection.GuiInit()
        ' The metal build stores index + 1, so a stored type is shifted back by one to its combo
        ' index.
        If MetalRafterBuild And m_CollarType > 0 Then m_CollarType = CByte(m_CollarType - 1)
        ' Setting the index fires ComboBoxConnection_SelectedIndexChanged, which binds the
        ' beam-type list and may update m_CollarB and m_CollarH before they are copied into the
        ' text boxes.
        Me.ComboBoxConnection.SelectedIndex = Me.m_CollarType

        Me.TextBoxB.Text = Me.m_CollarB
        Me.TextBoxH.Text = Me.m_CollarH

        If Me.m_CollarHLevel IsNot Nothing Then
            Me.RadioButtonHFromLevel.Checked = True
            ' Distance from level = collar Z − collar H − level elevation. For example, Z 3800, H
            ' 200 and level 3000 give 600.
            Me.TextBoxHFromLevel.Text = Math.Round(Me.m_CollarZ - Me.m_CollarH - GuiUnits.FeetToUserUnits(Me.m_CollarHLevel.ProjectElevation), GuiUnits.RoundLength)
        Else
            Me.RadioButtonHFromTop.Checked = True
            ' Distance from ridge = TopZ − collar Z. For example, 5000 − 3800 = 1200.
            Me.TextBoxHFromTop.Text = Math.Round(Me.m_TopZ - Me.m_CollarZ, GuiUnits.RoundLength)
        End If

        Dim i As Integer = 0
        ' Builds the level list as "name (elevation)" in sorted-key order and preselects the
        ' stored level by UniqueId.
        For Each kvp As KeyValuePair(Of Double, Level) In Me.m_LevelList

            Me.ComboBoxLevels.Items.Add(kvp.Value.Name & " (" & Math.Round(GuiUnits.FeetToUserUnits(kvp.Key), GuiUnits.RoundLength) & ")")

            If Me.m_CollarHLevel IsNot Nothing Then
                If kvp.Value.UniqueId = Me.m_CollarHLevel.UniqueId Then
                    Me.ComboBoxLevels.SelectedIndex = i
                End If
            End If

            i += 1
        Next

        ' If no level matched, or there is no stored level, the first level is selected. With an
        ' empty level list the index remains unset.
        If Me.ComboBoxLevels.SelectedIndex < 0 Then
            Me.ComboBoxLevels.SelectedIndex = 0
        End If

        Me.LabelRidgeElevation.MuiArg0 = MyGUI.Format(Me.m_TopZ, GuiUnits.RoundLength)

        Me.CheckBoxVerticalCut.Checked = Me.m_VerticalCut
        Me.TextBoxVerticalCutDistance.Text = Me.m_VerticalCutDistance

        If Me.control_data IsNot Nothing Then MyGUI.ControlsDeSerialize(Me, Me.control_data)

        If Me.m_PickedSourceBeamDefined Then
            Me.LabelSourceBeamSelected.Visible = True
            Me.LabelSourceBeamDimensions.MuiArg0 = MyGUI.Format(Me.m_PickedSourceBeamB, GuiUnits.RoundLength)
            Me.LabelSourceBeamDimensions.MuiArg1 = MyGUI.Format(Me.m_PickedSourceBeamH, GuiUnits.RoundLength)
            Me.LabelSourceBeamDimensions.Visible = True
        Else
            Me.LabelSourceBeamSelected.Visible = False
            Me.LabelSourceBeamDimensions.MuiArg0 = ""
            Me.LabelSourceBeamDimensions.MuiArg1 = ""
            Me.LabelSourceBeamDimensions.Visible = False
        End If
        Me.GroupBoxPickSourceBeam.Visible = Me.m_UpdateMode

        ' A picked girder enables the girder reference and makes it the checked radio button,
        ' overriding the level or ridge choice made above.
        If Me.m_PickedGirderDefined Then
            Me.RadioButtonHFromGirder.Enabled = True
            Me.RadioButtonGirderTop.Enabled = True
            Me.RadioButtonGirderBottom.Enabled = True
            Me.RadioButtonHFromGirder.Checked = True
            Me.LabelGirderBeamDimensions.MuiArg0 = MyGUI.Format(Me.m_PickedGirderB, GuiUnits.RoundLength)
            Me.LabelGirderBeamDimensions.MuiArg1 = MyGUI.Format(Me.m_PickedGirderH, GuiUnits.RoundLength)
            Me.LabelGirderBeamDimensions.Visible = True

            If Me.m_PickedGirderPreDefined Then
                Me.RadioButtonGirderTop.Checked = Me.m_PickedGirderTop
                Me.RadioButtonGirderBottom.Checked = Not Me.m_PickedGirderTop

                Dim vH As Double = 0
                If Me.CheckField(TextBoxH) Then vH = CDbl(TextBoxH.Text)

                ' Inverts ButtonOK's girder formula. In collar-to-beam mode the offset is 0 (top)
                ' or −girderH + H (bottom); otherwise it is H (top) or −girderH (bottom). Example:
                ' Z 2900, girder Z 3000, girder H 200, bottom, normal mode gives 2900 − 3000 + 200
                ' = 100.
                Me.TextBoxHFromGirder.Text = Me.m_CollarZ - Me.m_PickedGirderZ - CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + vH), If(Me.RadioButtonGirderTop.Checked, vH, -Me.m_PickedGirderH)), Double)
            Else
                Me.RadioButtonGirderTop.Checked = True
                Me.TextBoxHFromGirder.Text = 0
            End If
            Me.CheckField(Me.TextBoxHFromGirder)
        Else
            Me.RadioButtonHFromGirder.Enabled = False
            Me.RadioButtonGirderTop.Enabled = False
            Me.RadioButtonGirderBottom.Enabled = False
            Me.LabelGirderBeamDimensions.MuiArg0 = ""
            Me.LabelGirderBeamDimensions.MuiArg1 = ""
            Me.LabelGirderBeamDimensions.Visible = False
        End If

        ' Collar-to-beam mode always measures from the girder, even before a girder is picked.
        ' ButtonOK then refuses to finish until one is.
        If Me.m_IsCollarToBeamMode Then
            Me.RadioButtonHFromGirder.Enabled = True
            Me.RadioButtonHFromGirder.Checked = True
            Me.RadioButtonGirderTop.Enabled = True
            Me.RadioButtonGirderBottom.Enabled = True
        End If

        ' After a "beam z" pick, the level whose elevation lies within 0.01 user units of the
        ' picked level is selected. The level distance becomes the picked offset minus the collar
        ' height.
        If Me.m_PickedBeamZPicked And Me.m_PickedBeamZPickedNow Then

            Me.RadioButtonHFromLevel.Checked = True

            Dim ii As Integer = 0
            For Each kvp As KeyValuePair(Of Double, Level) In Me.m_LevelList
                If Math.Abs(Me.m_PickedBeamZLevelProjectElevation - GuiUnits.FeetToUserUnits(kvp.Value.ProjectElevation)) < 0.01 Then
                    Me.ComboBoxLevels.SelectedIndex = ii
                End If

                ii += 1
            Next

            Me.TextBoxHFromLevel.Text = Me.m_PickedBeamZOffset - Me.m_CollarH
            Me.CheckField(Me.TextBoxHFromLevel)

        End If

        ' Recomputes limits and the other two distance boxes from the active reference, then shows
        ' the matching preview picture.
        Me.RefreshFields()
        Me.RefreshPreview()

        Me.RefreshCutEnds()

        Me.CheckField(Me.TextBoxB)
        Me.CheckField(Me.TextBoxH)

        Me.CheckField(Me.TextBoxVerticalCutDistance)

        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, Me.ButtonOK)

        GalvoLio.Utilities.GuiControlUtils.SetDropDownWidthByLongestText(Me.ComboBoxBeamType)
        GalvoLio.Utilities.GuiControlUtils.SetDropDownWidthByLongestText(Me.ComboBoxLevels)

    End Sub

#End Region

#Region " ComboBoxs "

    ''' <summary>
    ''' Rebinds the beam-type list for the chosen connection. The double-beam list sits at index 2
    ''' in the metal build and index 3 otherwise, one place apart because of the removed first
    ''' image.
    ''' </summary>
    Private Sub ComboBoxConnection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxConnection.SelectedIndexChanged
        Me.ComboBoxBeamType.DataSource = Nothing
        ' While a preset beam type exists, the selection change caused by rebinding is ignored, so
        ' the preset B and H are not replaced by the list's first entry.
        Me._proceed = CurrentBeamType Is Nothing

        If MetalRafterBuild Then
            If Me.ComboBoxConnection.SelectedIndex <> 2 Then
                Me.ComboBoxBeamType.DataSource = Me.beamTypes
            Else
                Me.ComboBoxBeamType.DataSource = Me.beamTypesDouble
            End If
        Else
            If Me.ComboBoxConnection.SelectedIndex <> 3 Then
                Me.ComboBoxBeamType.DataSource = Me.beamTypes
            Else
                Me.ComboBoxBeamType.DataSource = Me.beamTypesDouble
            End If
        End If
        Me._proceed = True

        ' Runs once: selects the preset beam type and calls the beam-type handler explicitly to
        ' load its dimensions. Any failure here is swallowed.
        If Not Me._loaded AndAlso Me.CurrentBeamType IsNot Nothing Then
            Try
                Me._loaded = True
                Me.ComboBoxBeamType.SelectedItem = CurrentBeamType
                Me.ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            Catch ex As Exception
            End Try
        End If

        Me.RefreshCutEnds()
    End Sub

    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        If _proceed andalso Me.ComboBoxBeamType.DataSource IsNot Nothing AndAlso Me.ComboBoxBeamType.SelectedItem IsNot Nothing Then
            Dim selectedFamilySymbol As StorageClasses.FamilySymbolExt = TryCast(Me.ComboBoxBeamType.SelectedItem, StorageClasses.FamilySymbolExt)
            ' B comes from the symbol's "b" parameter. H is read through MyParameter.GetValue with
            ' both "h" and "d" as candidate names. Both are converted from feet to user units and
            ' rounded to GuiUnits.RoundLength.
            Me.m_CollarB = Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(selectedFamilySymbol.Symbol, "b"))), GuiUnits.RoundLength)
            Me.m_CollarH = Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(selectedFamilySymbol.Symbol, "h", "d"))), GuiUnits.RoundLength)

            Me.TextBoxB.Text = Me.m_CollarB
            Me.TextBoxH.Text = Me.m_CollarH
        End If
    End Sub

    Private Sub ComboBoxLevels_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles ComboBoxLevels.SelectedIndexChanged

        Me.RefreshFields()
    End Sub

#End Region

#Region " Buttons - Clicks "

    ''' <summary>
    ''' RefreshFields runs first so the calculated limits match the current inputs before any field
    ''' is validated.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

        Me.RefreshFields()

        ' The metal build stores index + 1; Load undoes this shift when the form is reopened.
        Me.m_CollarType = CByte(Me.ComboBoxConnection.SelectedIndex)
        If MetalRafterBuild Then
            Me.m_CollarType = CByte(Me.ComboBoxConnection.SelectedIndex + 1)
        End If

        If Not Me.CheckField(Me.TextBoxB, True) Then Exit Sub
        If Not Me.CheckField(Me.TextBoxH, True) Then Exit Sub

        If Not Me.CheckField(Me.TextBoxVerticalCutDistance, True) Then Exit Sub

        Me.m_CollarB = CDbl(Me.TextBoxB.Text)
        Me.m_CollarH = CDbl(Me.TextBoxH.Text)

        Me.m_VerticalCut = Me.CheckBoxVerticalCut.Checked
        Me.m_VerticalCutDistance = CDbl(Me.TextBoxVerticalCutDistance.Text)

        ' The girder check comes first. In collar-to-beam mode it only requires a picked girder;
        ' the branch that then computes Z follows whichever radio button is checked.
        If (Me.RadioButtonHFromGirder.Checked Or Me.m_IsCollarToBeamMode) And Not Me.m_PickedGirderDefined Then
            MuiMessageBox.ShowError("Error_CollarPickGirder", "Select girder beam.")
            Exit Sub
        ElseIf Me.RadioButtonHFromTop.Checked Then

            ' Two passes: the wide calculation range is enforced with an error shown, while the
            ' calculated limits only trigger a yes/no question, so out-of-bounds values can still
            ' be accepted.
            If Not Me.CheckField(Me.TextBoxHFromTop, True, True) Then Exit Sub
            If Not Me.CheckField(Me.TextBoxHFromTop, False, False) Then
                If MuiMessageBox.ShowQuestion("Question_CollarDistanceFromRidgeOutOfBound",
                                       "Warning: distance from ridge " &
                                       "is out of calculated bounds. " &
                                       "Do you want to continue?") <> DialogResult.Yes Then Exit Sub
            End If

            Me.m_CollarHLevel = Nothing

            Dim dVal As Double = CDbl(Me.TextBoxHFromTop.Text)
            Me.m_CollarZ = Me.m_TopZ - dVal

        ElseIf Me.RadioButtonHFromLevel.Checked Then

            If Not Me.CheckField(Me.TextBoxHFromLevel, True, True) Then Exit Sub

            If Me.ComboBoxLevels.SelectedIndex < 0 Then
                MuiMessageBox.ShowError("Error_CollarSelectLevel", "Select level.")
                Me.ComboBoxLevels.Focus()
                Exit Sub
            End If
            If Not Me.CheckField(Me.TextBoxHFromLevel) Then
                If MuiMessageBox.ShowQuestion("Question_CollarDistanceFromLevelOutOfBound",
                                       "Warning: distance from selected level is out of calculated bounds. " &
                                       "Do you want to continue?") <> DialogResult.Yes Then Exit Sub
            End If

            Dim ii As Integer = 0
            For Each kvp As KeyValuePair(Of Double, Level) In Me.m_LevelList
                ' Maps the combo index to a level by counting sorted-dictionary entries, the same
                ' order Load used to fill the combo.
                If ii = Me.ComboBoxLevels.SelectedIndex Then Me.m_CollarHLevel = kvp.Value
                ii += 1
            Next

            Dim dVal As Double = CDbl(Me.TextBoxHFromLevel.Text)
            ' Z = level elevation + distance + collar H. For example, level 3000, distance 600 and
            ' H 200 give 3800.
            Me.m_CollarZ = GuiUnits.FeetToUserUnits(Me.m_CollarHLevel.ProjectElevation) + dVal + Me.m_CollarH

        ElseIf Me.RadioButtonHFromGirder.Checked Then

            If Not Me.CheckField(Me.TextBoxHFromGirder, True, True) Then Exit Sub
            If Not Me.CheckField(Me.TextBoxHFromGirder, False, False) Then
                If MuiMessageBox.ShowQuestion("Question_CollarDistanceFromRidgeOutOfBound",
                                   "Warning: distance from ridge " &
                                   "is out of calculated bounds. " &
                                   "Do you want to continue?") <> DialogResult.Yes Then Exit Sub
            End If

            Me.m_CollarHLevel = Nothing

            Dim dVal As Double = CDbl(Me.TextBoxHFromGirder.Text)
            ' Z = girder Z + distance + offset, where the offset depends on collar-to-beam mode
            ' and top/bottom as in Load. Example: girder Z 3000, distance 100, bottom, normal
            ' mode, girder H 200 gives 2900.
            Me.m_CollarZ = Me.m_PickedGirderZ + dVal + CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + Me.m_CollarH), If(Me.RadioButtonGirderTop.Checked, Me.m_CollarH, -Me.m_PickedGirderH)), Double)
            Me.m_PickedGirderTop = Me.RadioButtonGirderTop.Checked

        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Retry tells the caller to run the pick. The control values are serialized so that passing
    ''' control_data back to a new form restores what the user typed.
    ''' </summary>
    Private Sub ButtonPickSourceBeam_Click(sender As Object, e As EventArgs) Handles ButtonPickRafterBeam.Click
        Me.DialogResult = DialogResult.Retry
        Me.Pick = "source beam"

        Me.control_data = New Dictionary(Of String, Object)
        MyGUI.ControlsSerialize(Me, Me.control_data)

        Me.Close()
    End Sub

    Private Sub ButtonPickGirder_Click(sender As Object, e As EventArgs) Handles ButtonPickGirder.Click
        Me.DialogResult = DialogResult.Retry
        Me.Pick = "girder"

        Me.control_data = New Dictionary(Of String, Object)
        MyGUI.ControlsSerialize(Me, Me.control_data)

        Me.Close()
    End Sub

#End Region

#Region " CheckFields "

    Private Sub TextBoxB_Leave(sender As Object, e As EventArgs) Handles TextBoxB.Leave
        Me.CheckField(DirectCast(sender, TextBox))
    End Sub

    Private Sub TextBoxH_Leave(sender As Object, e As EventArgs) Handles TextBoxH.Leave
        Me.RefreshFields()
        Me.CheckField(DirectCast(sender, TextBox))
    End Sub

    Private Sub TextBoxHFromTop_Leave(sender As Object, e As EventArgs) Handles TextBoxHFromTop.Leave
        Me.RefreshFields()
    End Sub

    Private Sub TextBoxHFromLevel_Leave(sender As Object, e As EventArgs) Handles TextBoxHFromLevel.Leave
        Me.RefreshFields()
    End Sub

    ''' <summary>
    ''' Validates a distance or size box through MyGUI.CheckNumber, with bounds chosen by control
    ''' name. The message mode is True when showError is set, False when only forCalc is set, and
    ''' UseDefault otherwise. With forCalc the wide range is used, which checks only that the value
    ''' can be parsed for calculation; without it the narrower or calculated range is used.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean

        Dim uc As TriState = TriState.UseDefault
        If forCalc Then uc = TriState.False
        If showError Then uc = TriState.True
        Dim ret As Boolean

        Dim rounding As Integer = GuiUnits.RoundLength

        Select Case ctrl.Name
            Case Me.TextBoxB.Name, Me.TextBoxH.Name
                If forCalc Then
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(0, 0), GuiUnits.ValueByUnitSystem(30500, 1200), uc, rounding)
                Else
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(1, 0.03), GuiUnits.ValueByUnitSystem(3050, 120), uc, rounding)
                End If
            Case Me.TextBoxHFromTop.Name
                If forCalc Then
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200), GuiUnits.ValueByUnitSystem(30500, 1200), uc, rounding)
                Else
                    ' The calculated limits are rounded with the same precision as the entered
                    ' value, so a value equal to a shown bound is accepted.
                    ret = MyGUI.CheckNumber(ctrl, Math.Round(Me.m_LimitHFromTopMin, rounding), Math.Round(Me.m_LimitHFromTopMax, rounding), uc, rounding)
                End If
            Case Me.TextBoxHFromLevel.Name
                If forCalc Then
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200), GuiUnits.ValueByUnitSystem(30500, 1200), uc, rounding)
                Else
                    ret = MyGUI.CheckNumber(ctrl, Math.Round(Me.m_LimitHFromLevelMin, rounding), Math.Round(Me.m_LimitHFromLevelMax, rounding), uc, rounding)
                End If
            Case Me.TextBoxHFromGirder.Name
                If forCalc Then
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200), GuiUnits.ValueByUnitSystem(30500, 1200), uc, rounding)
                Else
                    ret = MyGUI.CheckNumber(ctrl, Math.Round(Me.m_LimitHFromGirderMin, rounding), Math.Round(Me.m_LimitHFromGirderMax, rounding), uc, rounding)
                End If
            Case Me.TextBoxVerticalCutDistance.Name
                ' A disabled cut distance is still parsed, against the wide range, but with
                ' messages suppressed.
                If Me.TextBoxVerticalCutDistance.Enabled Then
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(0, 0), GuiUnits.ValueByUnitSystem(3050, 120), uc, rounding)
                Else
                    ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200), GuiUnits.ValueByUnitSystem(30500, 1200), TriState.False, rounding)
                End If
            ' Any other control is a programming error; it is reported and counts as invalid.
            Case Else
                Tallenex.Gui.GuiMessageBox.ShowError("Error: CheckField: field '" & ctrl.Name & "' not supported", "CheckFieldError")
                ret = False
        End Select

        Return ret

    End Function

#End Region

#Region " Refresh "

    ''' <summary>
    ''' Reads the selected level elevation and the collar H (0 when H is invalid), then handles the
    ''' active reference. It sets the calculated limits, fills the other two distance boxes from the
    ''' active one, and validates the active box against those limits.
    ''' </summary>
    Private Sub RefreshFields()

        Dim vLevel As Double = 0
        Dim vH As Double
        If Me.ComboBoxLevels.SelectedIndex >= 0 Then
            Dim i As Integer = 0
            For Each kvp As KeyValuePair(Of Double, Level) In Me.m_LevelList
                If i = Me.ComboBoxLevels.SelectedIndex Then
                    vLevel = Math.Round(GuiUnits.FeetToUserUnits(kvp.Value.ProjectElevation), GuiUnits.RoundLength)
                End If
                i += 1
            Next
        End If

        Me.TextBoxHFromTop.ReadOnlyField(Not Me.RadioButtonHFromTop.Checked)
        Me.TextBoxHFromLevel.ReadOnlyField(Not Me.RadioButtonHFromLevel.Checked)
        ' The girder distance box stays read-only until a girder has been picked, even when its
        ' radio button is checked.
        Me.TextBoxHFromGirder.ReadOnlyField(Not Me.RadioButtonHFromGirder.Checked Or Not Me.m_PickedGirderDefined)

        vH = 0
        If Me.CheckField(Me.TextBoxH, , True) Then vH = CDbl(Me.TextBoxH.Text)

        If Me.RadioButtonHFromTop.Checked Then

            If Me.m_LimitsZDefined <> 0 Then

                ' Ridge range: min = TopZ − LimitMaxZ + 1 and max = TopZ − LimitMinZ − H. Example:
                ' TopZ 5000, limits 2500..4500 and H 200 give 501..2300.
                Me.m_LimitHFromTopMin = Math.Round(Me.m_TopZ - Me.m_LimitMaxZ + 1, GuiUnits.RoundLength)
                Me.m_LimitHFromTopMax = Math.Round(Me.m_TopZ - Me.m_LimitMinZ - vH, GuiUnits.RoundLength)

                ' An empty range (min > max) shows the "CannotCalculate" text instead of bounds.
                ' The bounds fields keep the inverted values, so the later limit check fails and
                ' ButtonOK asks for confirmation.
                If Not Me.m_LimitHFromTopMin > Me.m_LimitHFromTopMax Then
                    Me.LabelCalculatedLimits.MuiVariant = "FromRidge"
                    Me.LabelCalculatedLimits.Visible = True
                    Me.LabelCalculatedLimitsNote.Visible = True
                    Me.LabelCalculatedLimits.MuiArg0 = MyGUI.Format(Me.m_LimitHFromTopMin, GuiUnits.RoundLength)
                    Me.LabelCalculatedLimits.MuiArg1 = MyGUI.Format(Me.m_LimitHFromTopMax, GuiUnits.RoundLength)
                Else
                    Me.LabelCalculatedLimits.MuiVariant = "CannotCalculate"
                    Me.LabelCalculatedLimits.Visible = True
                    Me.LabelCalculatedLimitsNote.Visible = True
                End If
            Else
                ' Without limits the ridge range falls back to 300 to 10000 mm in user units. The
                ' level and girder ranges fall back to ±50000 user units.
                Me.m_LimitHFromTopMin = GuiUnits.MillimetersToUserUnits(300)
                Me.m_LimitHFromTopMax = GuiUnits.MillimetersToUserUnits(10000)
                Me.LabelCalculatedLimits.MuiArg0 = ""
                Me.LabelCalculatedLimits.MuiArg1 = ""
                Me.LabelCalculatedLimits.Visible = False
                Me.LabelCalculatedLimitsNote.Visible = False
            End If

            If Me.CheckField(Me.TextBoxH, , True) And Me.CheckField(Me.TextBoxHFromTop, , True) Then

                Dim val As Double = CDbl(Me.TextBoxHFromTop.Text)
                Dim zVal As Double = Me.m_TopZ - val

                ' Derived level distance = Z − H − level elevation, the same relation ButtonOK
                ' inverts.
                Me.TextBoxHFromLevel.Text = zVal - vH - vLevel

                If Me.m_PickedGirderDefined Then
                    Me.TextBoxHFromGirder.Text = zVal - Me.m_PickedGirderZ - CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + vH), If(Me.RadioButtonGirderTop.Checked, vH, -Me.m_PickedGirderH)), Double)
                Else
                    ' Without a girder the girder box is zeroed so it still parses.
                    Me.TextBoxHFromGirder.Text = 0
                End If
                Me.CheckField(Me.TextBoxHFromLevel, , True)
                Me.CheckField(Me.TextBoxHFromGirder, , True)

            End If
            Me.CheckField(Me.TextBoxHFromTop)

        ElseIf Me.RadioButtonHFromLevel.Checked Then

            If Me.m_LimitsZDefined <> 0 Then

                ' Level range: min = LimitMinZ − level and max = LimitMaxZ − level − H − 1.
                ' Example: level 2000, limits 2500..4500 and H 200 give 500..2299.
                Me.m_LimitHFromLevelMin = Math.Round(Me.m_LimitMinZ - vLevel, GuiUnits.RoundLength)
                Me.m_LimitHFromLevelMax = Math.Round(Me.m_LimitMaxZ - vLevel - vH - 1, GuiUnits.RoundLength)

                If Not Me.m_LimitHFromLevelMin > Me.m_LimitHFromLevelMax Then
                    Me.LabelCalculatedLimits.MuiVariant = "FromLevel"
                    Me.LabelCalculatedLimits.Visible = True
                    Me.LabelCalculatedLimitsNote.Visible = True
                    Me.LabelCalculatedLimits.MuiArg0 = MyGUI.Format(Me.m_LimitHFromLevelMin, GuiUnits.RoundLength)
                    Me.LabelCalculatedLimits.MuiArg1 = MyGUI.Format(Me.m_LimitHFromLevelMax, GuiUnits.RoundLength)
                Else
                    Me.LabelCalculatedLimits.MuiVariant = "CannotCalculate"
                    Me.LabelCalculatedLimits.Visible = True
                    Me.LabelCalculatedLimitsNote.Visible = True
                End If
            Else
                Me.m_LimitHFromLevelMin = -50000
                Me.m_LimitHFromLevelMax = 50000
                Me.LabelCalculatedLimits.MuiArg0 = ""
                Me.LabelCalculatedLimits.MuiArg1 = ""
                Me.LabelCalculatedLimits.Visible = False
                Me.LabelCalculatedLimitsNote.Visible = False
            End If

            If Me.CheckField(Me.TextBoxH, , True) And Me.CheckField(Me.TextBoxHFromLevel, , True) Then
                Dim val As Double = CDbl(Me.TextBoxHFromLevel.Text)
                ' Z is rebuilt from the level as level + distance + H before the ridge and girder
                ' boxes are derived from it.
                Dim zVal As Double = vLevel + val + vH

                Me.TextBoxHFromTop.Text = Me.m_TopZ - zVal

                If Me.m_PickedGirderDefined Then
                    Me.TextBoxHFromGirder.Text = zVal - Me.m_PickedGirderZ - CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + vH), If(Me.RadioButtonGirderTop.Checked, vH, -Me.m_PickedGirderH)), Double)
                Else
                    Me.TextBoxHFromGirder.Text = 0
                End If
                Me.CheckField(Me.TextBoxHFromTop, , True)
                Me.CheckField(Me.TextBoxHFromGirder, , True)
            End If
            Me.CheckField(Me.TextBoxHFromLevel)

        ElseIf Me.RadioButtonHFromGirder.Checked Then

            If Me.m_PickedGirderDefined Then

                If Me.m_LimitsZDefined <> 0 Then
                    ' Girder range: subtract girder Z and the same top/bottom offset used for Z
                    ' from the Z limits, adding H at the low end and removing 1 at the high end.
                    Me.m_LimitHFromGirderMin = Math.Round(Me.m_LimitMinZ - Me.m_PickedGirderZ + vH - CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + vH), If(Me.RadioButtonGirderTop.Checked, vH, -Me.m_PickedGirderH)), Double), GuiUnits.RoundLength)
                    Me.m_LimitHFromGirderMax = Math.Round(Me.m_LimitMaxZ - Me.m_PickedGirderZ - 1 - CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + vH), If(Me.RadioButtonGirderTop.Checked, vH, -Me.m_PickedGirderH)), Double), GuiUnits.RoundLength)

                    If Not Me.m_LimitHFromGirderMin > Me.m_LimitHFromGirderMax Then
                        Me.LabelCalculatedLimits.MuiVariant = "FromGirder"
                        Me.LabelCalculatedLimits.Visible = True
                        Me.LabelCalculatedLimitsNote.Visible = True
                        Me.LabelCalculatedLimits.MuiArg0 = MyGUI.Format(Me.m_LimitHFromGirderMin, GuiUnits.RoundLength)
                        Me.LabelCalculatedLimits.MuiArg1 = MyGUI.Format(Me.m_LimitHFromGirderMax, GuiUnits.RoundLength)
                    Else
                        Me.LabelCalculatedLimits.MuiVariant = "CannotCalculate"
                        Me.LabelCalculatedLimits.Visible = True
                        Me.LabelCalculatedLimitsNote.Visible = True
                    End If
                Else
                    Me.m_LimitHFromGirderMin = -50000
                    Me.m_LimitHFromGirderMax = 50000
                    Me.LabelCalculatedLimits.MuiArg0 = ""
                    Me.LabelCalculatedLimits.MuiArg1 = ""
                    Me.LabelCalculatedLimits.Visible = False
                    Me.LabelCalculatedLimitsNote.Visible = False
                End If


                If Me.CheckField(Me.TextBoxH, , True) And Me.CheckField(Me.TextBoxHFromGirder, , True) Then
                    Dim val As Double = CDbl(Me.TextBoxHFromGirder.Text)
                    Dim zVal As Double = Me.m_PickedGirderZ + val + CType(IIf(Me.m_IsCollarToBeamMode, If(Me.RadioButtonGirderTop.Checked, 0, -Me.m_PickedGirderH + vH), If(Me.RadioButtonGirderTop.Checked, vH, -Me.m_PickedGirderH)), Double)

                    Me.TextBoxHFromTop.Text = Me.m_TopZ - zVal
                    Me.TextBoxHFromLevel.Text = zVal - vLevel - vH
                    Me.CheckField(Me.TextBoxHFromTop, , True)
                    Me.CheckField(Me.TextBoxHFromLevel, , True)
                End If
            Else
                ' With the girder reference checked but no girder picked, all three boxes are
                ' zeroed so the later checks have parseable values.
                Me.TextBoxHFromGirder.Text = 0
                Me.TextBoxHFromTop.Text = 0
                Me.TextBoxHFromLevel.Text = 0
                Me.CheckField(Me.TextBoxHFromTop, , True)
                Me.CheckField(Me.TextBoxHFromLevel, , True)
            End If

            Me.CheckField(Me.TextBoxHFromGirder)

        End If

    End Sub

    ''' <summary>
    ''' Shows the preview matching the reference. The girder pictures also depend on top/bottom and
    ''' on collar-to-beam mode.
    ''' </summary>
    Private Sub RefreshPreview()
        If Me.RadioButtonHFromTop.Checked Then
            PictureBoxTop.BringToFront()
            Exit Sub
        End If

        If Me.RadioButtonHFromLevel.Checked Then
            PictureBoxLevel.BringToFront()
            Exit Sub
        End If

        If Me.RadioButtonHFromGirder.Checked Then

            If Me.RadioButtonGirderTop.Checked Then

                If Me.m_IsCollarToBeamMode Then
                    Me.PictureBoxToGirderTop.BringToFront()
                    Exit Sub
                End If

                Me.PictureBoxGirderTop.BringToFront()

            ElseIf Me.RadioButtonGirderBottom.Checked Then

                If Me.m_IsCollarToBeamMode Then
                    Me.PictureBoxToGirderBottom.BringToFront()
                    Exit Sub
                End If

                Me.PictureBoxGirderBottom.BringToFront()

            End If

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Outside the metal build, connection index 0 disables the vertical cut. A disabled cut is
    ''' unchecked, and the distance box is editable only while the cut is checked.
    ''' </summary>
    Private Sub RefreshCutEnds()

        If Core.MetalRafterBuild Then
            Me.CheckBoxVerticalCut.Enabled = True
        Else
            Me.CheckBoxVerticalCut.Enabled = Me.ComboBoxConnection.SelectedIndex <> 0
        End If

        If Not Me.CheckBoxVerticalCut.Enabled Then Me.CheckBoxVerticalCut.Checked = False

        Me.TextBoxVerticalCutDistance.ReadOnlyField(Not Me.CheckBoxVerticalCut.Checked)

    End Sub

#End Region


    Private Sub RadioButtonHFromTop_Click(sender As Object, e As EventArgs) Handles RadioButtonHFromTop.Click
        Me.RefreshFields()
        Me.RefreshPreview()
    End Sub

    Private Sub RadioButtonHFromLevel_Click(sender As Object, e As EventArgs) Handles RadioButtonHFromLevel.Click
        Me.RefreshFields()
        Me.RefreshPreview()
    End Sub

    Private Sub CheckBoxVerticalCut_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVerticalCut.CheckedChanged
        Me.RefreshCutEnds()
    End Sub

    Private Sub TextBoxVerticalCutDistance_Leave(sender As Object, e As EventArgs) Handles TextBoxVerticalCutDistance.Leave
        Me.CheckField(Me.TextBoxVerticalCutDistance)
    End Sub


    Private Sub RadioButtonHFromGirder_Click(sender As Object, e As EventArgs) Handles RadioButtonHFromGirder.Click
        Me.RefreshFields()
        Me.RefreshPreview()
    End Sub

    Private Sub RadioButtonGirderTop_Click(sender As Object, e As EventArgs) Handles RadioButtonGirderTop.Click
        Me.RefreshFields()
        Me.RefreshPreview()
    End Sub

    Private Sub RadioButtonGirderBottom_Click(sender As Object, e As EventArgs) Handles RadioButtonGirderBottom.Click
        Me.RefreshFields()
        Me.RefreshPreview()
    End Sub

    Private Sub TextBoxHFromGirder_Leave(sender As Object, e As EventArgs) Handles TextBoxHFromGirder.Leave
        Me.RefreshFields()
    End Sub

    Private Sub TextBoxHFromGirder_TextChanged(sender As Object, e As EventArgs) Handles TextBoxHFromGirder.TextChanged
    End Sub

    Private Sub TextBoxHFromTop_TextChanged(sender As Object, e As EventArgs) Handles TextBoxHFromTop.TextChanged
    End Sub

    Private Sub ButtonPickBeamZ_Click(sender As Object, e As EventArgs) Handles ButtonPickBeamZ.Click
        Me.DialogResult = DialogResult.Retry
        Me.Pick = "beam z"

        Me.control_data = New Dictionary(Of String, Object)
        MyGUI.ControlsSerialize(Me, Me.control_data)

        Me.Close()
    End Sub

    Private Sub FormCollar_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

End Class
End Namespace
