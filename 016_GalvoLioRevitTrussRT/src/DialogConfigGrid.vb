' A Windows Forms dialog for choosing a truss grid family type and editing the roof and truss
' settings kept in a string-keyed dictionary shared with the caller. The constructor only stores
' its inputs. Load maps config keys to controls, fills the type combo box, sets editability by
' mode, pushes config values into the controls and, for a new insertion, pulls roof-locked values.
' RefreshForm runs whenever the type or a ridge or second-girder checkbox changes: it re-reads the
' selected symbol's parameters, adjusts visibility, rederives roof width and revalidates. OK
' validates every visible field and only then writes control values back into m_config and
' m_GridType, which the caller reads after DialogResult.OK.
Imports GalvoLio.Revit.FramingExtensions4D
Imports Autodesk.Revit.DB
Imports System.Math
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports GalvoLio.Common.CoreConst
Imports GalvoLio.Revit.Extentions
Imports GalvoLio.Utilities.FormUtils.TextRendering
Imports GalvoLio.Utilities
Imports GalvoLio.Utilities.FormUtils
Imports Tallenex.Revit.Libs
Imports System.Windows.Forms
Imports System
Imports System.Configuration
Imports System.ComponentModel


Public Class DialogConfigGrid
    ''' <summary>
    ''' Public so the caller can read the chosen symbol after OK; RefreshForm overwrites it on every
    ''' type change, so it follows the combo box even before OK.
    ''' </summary>
    Public m_GridType As Autodesk.Revit.DB.FamilySymbol = Nothing
    ''' <summary>
    ''' Keys are the combo box items, and every lookup by SelectedItem.ToString relies on that; an
    ''' unmatched key makes Item throw KeyNotFoundException.
    ''' </summary>
    Private m_GridTypes As Dictionary(Of String, Autodesk.Revit.DB.FamilySymbol) = Nothing
    ''' <summary>
    ''' Read with Item and no ContainsKey for Bottom, Attached_Roof, every Locked_* and Roof_* key,
    ''' so those keys must be present. Values are Object and are converted to Boolean or Double by
    ''' late binding where they are used.
    ''' </summary>
    Public m_config As New Dictionary(Of String, Object)
    Private m_isUpdateMode As Boolean = False
    ''' <summary>
    ''' Built in Load and handed to MyConfigForm to copy config values into controls and back again.
    ''' </summary>
    Private m_configCorrelation As Dictionary(Of String, Control) = Nothing
    Private m_trussmode As String = Nothing
    ''' <summary>
    ''' End type of the selected symbol ("Hip End", "Barn End", "Gable End" and so on), set by
    ''' RefreshForm; it chooses which fields show, the pitch ranges and which overhang feeds the
    ''' roof width.
    ''' </summary>
    Private m_GridEndType As String = Nothing
    ''' <summary>
    ''' Only passed on unchanged to the hip configuration dialog.
    ''' </summary>
    Private m_JackOffsetSideCalculatedIsWrong As Boolean = False
    ''' <summary>
    ''' When True, RecalculateRoofWidth derives the width from Roof_RoofWidth plus the overhangs;
    ''' otherwise the width box is left as the user typed it.
    ''' </summary>
    Private m_isInsertByLineMode As Boolean = False

    ''' <summary>
    ''' Source of the base offset and thickness used in the heel height calculations.
    ''' </summary>
    Private m_roof As Autodesk.Revit.DB.RoofBase

    ''' <summary>
    ''' Assigning conf keeps the caller's own dictionary object, so writes such as HeelHeight land
    ''' in the caller's data even if the dialog is cancelled. Controls are filled only in Load.
    ''' </summary>
    Sub New(ByVal GridTypes As Dictionary(Of String, Autodesk.Revit.DB.FamilySymbol), ByVal conf As Dictionary(Of String, Object), ByVal oGridSymbol As Autodesk.Revit.DB.FamilySymbol, ByVal isUpdateMode As Boolean, ByVal trussmode As String, ByVal JackOffsetSideCalculatedIsWrong As Boolean, ByVal isInsertByLineMode As Boolean, ByVal roof As Autodesk.Revit.DB.RoofBase)
        ' This call is required by the designer.
        InitializeComponent()

        m_roof = roof
        ' Add any initialization after the InitializeComponent() call.
        m_GridTypes = GridTypes
        m_GridType = oGridSymbol


        m_config = conf
        m_isUpdateMode = isUpdateMode
        m_trussmode = trussmode ' Configuration mode of truss: G - standard girder, T - Jack truss
        m_JackOffsetSideCalculatedIsWrong = JackOffsetSideCalculatedIsWrong
        m_isInsertByLineMode = isInsertByLineMode

        TextRendering.Set(Me)
        AutoFocusControl.Bind(Me, OK_Button)

        ' AndAlso keeps the lookup from running when the key is absent. Once set, m_NotWallLines
        ' makes the heel be rederived from the side overhang on Load, on leaving the side overhang
        ' box and on OK.
        If conf.ContainsKey("Roof_NotWallLines") AndAlso conf.Item("Roof_NotWallLines") Then
            m_NotWallLines = True
            LabelNotByWallsCorrectOverhang.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' m_IsLoaded stays False until the controls are filled, so RecalculateHeel, which
    ''' CheckedChanged can trigger, does nothing while values are still being set.
    ''' </summary>
    Private Sub DialogTrussConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_IsLoaded = False

        ' Top is derived as the negation of Bottom so the two radio buttons receive complementary
        ' values.
        m_config.Item("Top") = Not m_config.Item("Bottom")
        m_configCorrelation = New Dictionary(Of String, Control)
        ' Restores the last stored top-face choice, keyed by package and component id, with
        ' Attach_truss_to_top_Face as the default.
        CheckBoxRoofTopFaces.Checked = MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigTopFaces", Attach_truss_to_top_Face)
        m_configCorrelation.Item("RoofTopFaces") = CheckBoxRoofTopFaces
        m_configCorrelation.Item("Width") = TextBoxRoofWidth
        m_configCorrelation.Item("SidePitch") = TextBoxSidePitch
        m_configCorrelation.Item("EndPitch") = TextBoxEndPitch
        m_configCorrelation.Item("SideOverhang") = TextBoxSideOverhang
        m_configCorrelation.Item("EndOverhang") = TextBoxEndOverhang
        m_configCorrelation.Item("ValleyOverhang") = TextBoxValleyOverhang
        m_configCorrelation.Item("Offset") = TextBoxOffset
        m_configCorrelation.Item("Spacing") = TextBoxSpacing
        m_configCorrelation.Item("HeelHeight") = TextBoxHeelHeight
        m_configCorrelation.Item("LeftLineLength") = TextBoxLeftLineLength
        m_configCorrelation.Item("RightLineLength") = TextBoxRightLineLength
        m_configCorrelation.Item("FormLeftRidge") = CheckBoxFormLeftRidge
        m_configCorrelation.Item("LeftRidge") = TextBoxLeftRidge
        m_configCorrelation.Item("FormRightRidge") = CheckBoxFormRightRidge
        m_configCorrelation.Item("RightRidge") = TextBoxRightRidge
        m_configCorrelation.Item("ValleyPitch") = TextBoxValleyPitch
        m_configCorrelation.Item("TrussGirderPly") = TextBoxTrussGirderPly
        m_configCorrelation.Item("TrussSecondGirder") = CheckBoxSecondGirder
        m_configCorrelation.Item("TrussSecondGirderPly") = TextBoxTrussSecondGirderPly
        m_configCorrelation.Item("SetBackAutoSearchLeft") = CheckBoxSetBackAutoSearchLeft
        m_configCorrelation.Item("SetBackAutoSearchRight") = CheckBoxSetBackAutoSearchRight
        m_configCorrelation.Item("ActualSetBack") = TextBoxActualSetBack
        m_configCorrelation.Item("MainRoof") = CheckBoxMainRoof
        m_configCorrelation.Item("ValleyPlacementTopDown") = CheckBoxValleyPlacementTopDown
        m_configCorrelation.Item("ValleyHalfSpacing") = CheckBoxValleyHalfSpacing
        m_configCorrelation.Item("BottomChordOfValley") = CheckBoxBottomChordOfValley
        m_configCorrelation.Item("SheetingThickness") = TextBoxSheetingThickness
        m_configCorrelation.Item("Top") = RadioButtonTop
        m_configCorrelation.Item("Bottom") = RadioButtonBottom

        ' Combo items follow the dictionary's enumeration order.
        For Each kvp As KeyValuePair(Of String, FamilySymbol) In m_GridTypes
            ComboBoxGridType.Items.Add(kvp.Key)
        Next

        ' Selecting by name fires SelectedIndexChanged and so RefreshForm; if the name matches no
        ' key the index stays -1.
        If Not m_GridType Is Nothing Then
            For Each kvp As KeyValuePair(Of String, Autodesk.Revit.DB.FamilySymbol) In m_GridTypes
                If kvp.Key = m_GridType.Name Then
                    ComboBoxGridType.SelectedItem = m_GridType.Name
                End If
            Next
        End If

        ' Falls back to the first type, which also runs RefreshForm; with an empty type dictionary
        ' this assignment throws ArgumentOutOfRangeException.
        If (ComboBoxGridType.SelectedIndex < 0) Then
            ComboBoxGridType.SelectedIndex = 0
        End If

        ' Type-derived values are always read-only; ply, second girder, valley options and
        ' sheeting are editable only in update mode.
        MyGUI.ReadOnlyField(TextBoxTrussB, True)
        MyGUI.ReadOnlyField(TextBoxTrussH, True)
        MyGUI.ReadOnlyField(TextBoxSetBack, True)
        MyGUI.ReadOnlyField(TextBoxActualSetBack, True)
        MyGUI.ReadOnlyField(TextBoxTrussGirderPly, Not m_isUpdateMode)
        CheckBoxSecondGirder.Enabled = m_isUpdateMode
        ' Or evaluates both sides; the second ply is editable only in update mode with the second
        ' girder checked.
        MyGUI.ReadOnlyField(TextBoxTrussSecondGirderPly, Not m_isUpdateMode Or Not CheckBoxSecondGirder.Checked)
        ButtonJackExpert.Visible = (m_trussmode = "T") ' configuration mode of truss: G (standard girder) or T (Jack truss)
        ButtonJackExpert.Enabled = m_isUpdateMode
        ButtonHipConfiguration.Enabled = m_isUpdateMode
        CheckBoxSetBackAutoSearchLeft.Enabled = m_isUpdateMode
        CheckBoxSetBackAutoSearchRight.Enabled = m_isUpdateMode
        CheckBoxMainRoof.Enabled = m_isUpdateMode
        CheckBoxValleyPlacementTopDown.Enabled = m_isUpdateMode
        CheckBoxValleyHalfSpacing.Enabled = m_isUpdateMode
        CheckBoxBottomChordOfValley.Enabled = m_isUpdateMode
        MyGUI.ReadOnlyField(TextBoxSheetingThickness, Not m_isUpdateMode)
        ' Lock icons show which values are tied to the roof; UpdateFromRoof copies only those
        ' values.
        PictureBoxLockRoofWidth.Visible = m_config.Item("Locked_RoofWidth")
        PictureBoxLockSidePitch.Visible = m_config.Item("Locked_SidePitch")
        PictureBoxLockEndPitch.Visible = m_config.Item("Locked_EndPitch")
        PictureBoxLockValleyPitch.Visible = m_config.Item("Locked_ValleyPitch")
        PictureBoxLockSideOverhang.Visible = m_config.Item("Locked_SideOverhang")
        PictureBoxLockEndOverhang.Visible = m_config.Item("Locked_EndOverhang")
        PictureBoxLockValleyOverhang.Visible = m_config.Item("Locked_ValleyOverhang")
        PictureBoxLockOffset.Visible = m_config.Item("Locked_Offset")
        PictureBoxLockHeelHeight.Visible = m_config.Item("Locked_HeelHeight")
        PictureBoxLockLeftLineLength.Visible = m_config.Item("Locked_LeftLineLength")
        PictureBoxLockRightLineLength.Visible = m_config.Item("Locked_RightLineLength")

        ' RefreshForm runs after the values are set, so truss b, top chord h and set back always
        ' come from the selected symbol's parameters and not from the config.
        MyConfigForm.SetControlValues(m_config, m_configCorrelation)
        RefreshForm()

        ButtonUpdateFromRoof.Enabled = m_config.Item("Attached_Roof")
        CheckBoxRoofTopFaces.Enabled = m_config.Item("Attached_Roof")
        ' This leaves the top-face checkbox disabled whatever Attached_Roof holds.
        CheckBoxRoofTopFaces.Enabled = False
        ' Set before UpdateFromRoof and RecalculateHeel so their heel calculations actually run.
        m_IsLoaded = True

        ' Only a new insertion takes locked values from the roof; update mode keeps the stored
        ' ones.
        If Not m_isUpdateMode Then
            UpdateFromRoof()
        End If

        ' While side pitch is valid this replaces HeelHeight with the roof's offset from base, so
        ' a stored heel is overwritten even in update mode.
        RecalculateHeel()

        If m_NotWallLines Then
            RecalculateHeelForOverhangOffset()
        End If

        ' Validates without error messages so invalid fields are shown at once.
        CheckFields(False)
    End Sub

    ''' <summary>
    ''' The heel is rederived before validation so the check sees the value that will be saved; on
    ''' any invalid field the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If m_NotWallLines Then
            RecalculateHeelForOverhangOffset()
        End If

        If CheckFields(True) Then

            RecalculateRoofWidth()
            ' The symbol is read again so the result matches the final combo selection.
            m_GridType = m_GridTypes.Item(ComboBoxGridType.SelectedItem.ToString)
            MyConfigForm.GetControlValues(m_config, m_configCorrelation)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Does not undo config writes made while the dialog was open, such as HeelHeight or
    ''' UpdateFromRoof, because m_config is the caller's object.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses And rather than AndAlso, so every field is checked even after one fails and each can
    ''' report its own error. Hidden fields count as valid.
    ''' </summary>
    Private Function CheckFields(ByVal showError As Boolean) As Boolean
        CheckFields = True
        CheckFields = CheckFields And CheckField(TextBoxRoofWidth, showError)
        CheckFields = CheckFields And CheckField(TextBoxSidePitch, showError)
        CheckFields = CheckFields And CheckField(TextBoxEndPitch, showError)
        CheckFields = CheckFields And CheckField(TextBoxSideOverhang, showError)
        CheckFields = CheckFields And CheckField(TextBoxEndOverhang, showError)
        CheckFields = CheckFields And CheckField(TextBoxValleyOverhang, showError)
        CheckFields = CheckFields And CheckField(TextBoxOffset, showError)
        CheckFields = CheckFields And CheckField(TextBoxTrussB, showError)
        CheckFields = CheckFields And CheckField(TextBoxTrussH, showError)
        CheckFields = CheckFields And CheckField(TextBoxSpacing, showError)
        CheckFields = CheckFields And CheckField(TextBoxHeelHeight, showError)
        CheckFields = CheckFields And CheckField(TextBoxSetBack, showError)
        CheckFields = CheckFields And CheckField(TextBoxTrussGirderPly, showError)
        CheckFields = CheckFields And CheckField(TextBoxTrussSecondGirderPly, showError)
        CheckFields = CheckFields And CheckField(TextBoxSheetingThickness, showError)
        CheckFields = CheckFields And CheckField(TextBoxActualSetBack, showError)
        CheckFields = CheckFields And CheckField(TextBoxLeftLineLength, showError)
        CheckFields = CheckFields And CheckField(TextBoxRightLineLength, showError)
        CheckFields = CheckFields And CheckField(TextBoxLeftRidge, showError)
        CheckFields = CheckFields And CheckField(TextBoxRightRidge, showError)
        CheckFields = CheckFields And CheckField(TextBoxValleyPitch, showError)
    End Function

    ''' <summary>
    ''' Hidden controls always pass. raiseError is UseDefault normally, False when forCalc, and True
    ''' when showError, which wins over forCalc. Dispatch is by control Name, so renaming a control
    ''' sends it to Case Else.
    ''' </summary>
    Private Function CheckField(ByVal ctrl As TextBox, Optional ByVal showError As Boolean = False, Optional ByVal forCalc As Boolean = False) As Boolean
        If Not ctrl.Visible Then
            CheckField = True
            Exit Function
        End If
        Dim raiseError As TriState = TriState.UseDefault
        If forCalc Then
            raiseError = TriState.[False]
        End If
        If showError Then
            raiseError = TriState.[True]
        End If
        ' Decimal places for lengths in the user's unit system.
        Dim nDigits As Integer = GuiUnits.RoundLength(MyUnitType.UT_Length)
        Select Case ctrl.Name
            Case "TextBoxRoofWidth"
                ' Limits are given in millimetres, converted and rounded to whole user units; if
                ' user units were inches, 1 mm is 0.039, which rounds to 0, so the lower bound
                ' becomes 0.
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(1)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
            Case "TextBoxSpacing"
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(1)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
            Case "TextBoxSideOverhang"
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(0)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
            Case "TextBoxEndOverhang"
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(0)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
            Case "TextBoxValleyOverhang"
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(0)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
            Case "TextBoxTrussGirderPly"
                ' Ply counts are whole numbers from 1 to 10.
                CheckField = MyGUI.CheckNumber(ctrl, 1, 10, raiseError, 0)
            Case "TextBoxTrussSecondGirderPly"
                CheckField = MyGUI.CheckNumber(ctrl, 1, 10, raiseError, 0)
            Case "TextBoxOffset"
                ' Offset is the only length here that may be negative.
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(-50000)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
            Case "TextBoxHeelHeight"
                CheckField = ValidateHeelHeightTextbox(ctrl, raiseError, nDigits)
            Case "TextBoxSidePitch"
                ' Barn and gable ends need a side pitch of 1 to 89 degrees; other types allow 0 to
                ' 89, with errors suppressed even when showError is set.
                If m_GridEndType = "Barn End" Or m_GridEndType = "Gable End" Then
                    CheckField = MyGUI.CheckNumber(ctrl, 1, 89, raiseError, 3)
                Else
                    CheckField = MyGUI.CheckNumber(ctrl, 0, 89, TriState.[False], 3)
                End If
            Case "TextBoxEndPitch"
                ' Hip and barn ends need an end pitch of 1 to 89 degrees; every other type accepts
                ' only exactly 0.
                If m_GridEndType = "Hip End" Or m_GridEndType = "Barn End" Then
                    CheckField = MyGUI.CheckNumber(ctrl, 1, 89, raiseError, 3)
                Else
                    CheckField = MyGUI.CheckNumber(ctrl, 0, 0, raiseError, 3)
                End If
            Case "TextBoxValleyPitch"
                CheckField = MyGUI.CheckNumber(ctrl, 0, 89, raiseError, 3)
            Case "TextBoxSheetingThickness"
                CheckField = MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(0)), Round(GuiUnits.MillimetersToUserUnits(1000)), raiseError, nDigits)
            Case "TextBoxSetBack"
                ' The result is discarded, so set back never blocks OK.
                MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(0)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
                CheckField = True
            Case "TextBoxActualSetBack", "TextBoxLeftRidge", "TextBoxRightRidge", "TextBoxLeftLineLength", "TextBoxRightLineLength"
                ' Results discarded: these values never block OK.
                MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(0)), Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, nDigits)
                CheckField = True
            Case "TextBoxTrussB", "TextBoxTrussH"
                ' Truss section sizes are checked against 20 to 500 mm but never block OK.
                MyGUI.CheckNumber(ctrl, Round(GuiUnits.MillimetersToUserUnits(20)), Round(GuiUnits.MillimetersToUserUnits(500)), raiseError, nDigits)
                CheckField = True
            Case Else
                ' Reached only for a text box with no case of its own.
                MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
                CheckField = False
        End Select
    End Function

    ''' <summary>
    ''' First a range check from 0.0001 to 50000 mm, then a ratio check of heel height against the
    ''' top chord h shown in TextBoxTrussH. A ratio failure turns the box red and shows the error
    ''' label; a range failure shows only the label.
    ''' </summary>
    Private Function ValidateHeelHeightTextbox(ByVal ctrl As TextBox, raiseError As TriState, digitsAfterDecimal As Integer) As Boolean
        If MyGUI.CheckNumber(ctrl, 0.0001, Round(GuiUnits.MillimetersToUserUnits(50000)), raiseError, digitsAfterDecimal) Then
            Dim heelHeightEd As Double = MyGUI.GetNumber(ctrl, digitsAfterDecimal)
            Dim TCH_H As Double = MyGUI.GetNumber(TextBoxTrussH, digitsAfterDecimal)
            If Not DialogTrussDesignSettings.IsValidHellHeightByHeelRatio(heelHeightEd, TCH_H) Then
                LabelHeelHeightError.Visible = True
                TextBoxHeelHeight.BackColor = System.Drawing.Color.Red
            Else
                TextBoxHeelHeight.BackColor = SystemColors.Window
                LabelHeelHeightError.Visible = False
                Return True
            End If
        Else
            LabelHeelHeightError.Visible = True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Builds a resource name from the first four dash-separated parts of the type name. Example:
    ''' "Gable - Std-2-JR" gives "Gable_Std_2_JR" and the fallback "Gable_Std_2_JT". A name with
    ''' fewer than four parts looks up just "TST_".
    ''' </summary>
    Private Sub RefreshPictureBoxes()
        Dim imgName As String = ""
        Dim imgName2nd As String = ""
        Dim nameList As String = ""
        If Not ComboBoxGridType.SelectedIndex < 0 Then
            nameList = ComboBoxGridType.SelectedItem.ToString
        End If
        Dim ar() As String = nameList.Split("-")

        If ar.Length >= 4 Then
            imgName = ar(0).Trim & "_" & ar(1).Trim & "_" & ar(2) & "_" & ar(3)
            imgName = imgName.Replace(" ", "_")
            ' The fallback swaps the last part: JR becomes JT, and any other value becomes JR.
            imgName2nd = ar(0).Trim & "_" & ar(1).Trim & "_" & ar(2) & "_" & IIf(ar(3) = "JR", "JT", "JR")
            imgName2nd = imgName2nd.Replace(" ", "_")
        End If

        ' GetObject returns Nothing for a missing name, so a missing picture only hides the
        ' picture box.
        Dim rm As New System.Resources.ResourceManager("Resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim imgBitMap As System.Drawing.Bitmap = CType(rm.GetObject("TST_" & imgName), Bitmap)
        If Not imgBitMap Is Nothing Then
            PictureBoxTypeImage.Image = imgBitMap
            PictureBoxTypeImage.Visible = True
        Else
            Dim imgBitMap2nd As System.Drawing.Bitmap = CType(rm.GetObject("TST_" & imgName2nd), Bitmap)
            If Not imgBitMap2nd Is Nothing Then
                PictureBoxTypeImage.Image = imgBitMap2nd
                PictureBoxTypeImage.Visible = True
            Else
                PictureBoxTypeImage.Visible = False
            End If
        End If

        rm.ReleaseAllResources()

        ' The girder picture shows only for jack truss types that are not hip girders; all other
        ' types show the rafter picture.
        If HipGirderTypeSelected() Or CheckBoxJackTruss.Checked = False Then
            PictureBoxGirder.Visible = False
            PictureBoxRafter.Visible = True
        Else
            PictureBoxGirder.Visible = True
            PictureBoxRafter.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Parameter values are in feet and are converted to user units. The Hip and non-Hip branches
    ''' only show controls and never hide them, so the visibility of those fields depends on what
    ''' was shown before.
    ''' </summary>
    Private Sub RefreshForm()
        m_GridType = m_GridTypes.Item(ComboBoxGridType.SelectedItem.ToString)
        TextBoxTrussB.Text = GuiUnits.FeetToUserUnits(MyParameter.GetValue(m_GridType, "Truss b"))
        TextBoxTrussH.Text = GuiUnits.FeetToUserUnits(MyParameter.GetValue(m_GridType, "Top Chord h"))
        TextBoxSetBack.Text = GuiUnits.FeetToUserUnits(MyParameter.GetValue(m_GridType, "Set Back"))
        ' Any nonzero Jack Truss parameter counts as a jack truss.
        CheckBoxJackTruss.Checked = GuiUnits.FeetToUserUnits(MyParameter.GetValue(m_GridType, "Jack Truss")) <> 0
        m_GridEndType = MyTrussGrid.GetTypeEndType(m_GridType)

        ' Offset exists only for barn ends; while hidden it passes validation.
        LabelOffset.Visible = m_GridEndType = "Barn End"
        TextBoxOffset.Visible = m_GridEndType = "Barn End"
        PictureBoxLockOffset.Visible = m_GridEndType = "Barn End" And m_config.Item("Locked_Offset")

        If m_GridEndType = "Hip End" Then
            LabelValleyOverhang.Visible = True
            PictureBoxLockValleyOverhang.Visible = m_config.Item("Locked_ValleyOverhang")
            TextBoxValleyOverhang.Visible = True
        Else
            LabelEndOverhang.Text = "End overhang"
            LabelSideOverhang.Visible = True
            TextBoxSideOverhang.Visible = True
            PictureBoxLockSideOverhang.Visible = m_config.Item("Locked_SideOverhang")
            LabelEndPitch.Text = "End pitch"
            LabelSidePitch.Visible = True
            TextBoxSidePitch.Visible = True
            PictureBoxLockSidePitch.Visible = m_config.Item("Locked_SidePitch")
        End If

        MyGUI.ReadOnlyField(TextBoxTrussSecondGirderPly, Not m_isUpdateMode Or Not CheckBoxSecondGirder.Checked)
        MyGUI.ReadOnlyField(TextBoxLeftRidge, Not CheckBoxFormLeftRidge.Checked)
        MyGUI.ReadOnlyField(TextBoxRightRidge, Not CheckBoxFormRightRidge.Checked)

        ' A colored lock icon shows when the ridge is locked and formed, and a gray one when it is
        ' locked but not formed.
        PictureBoxLockLeftRidge.Visible = m_config.Item("Locked_LeftRidge") And CheckBoxFormLeftRidge.Checked
        PictureBoxLockRightRidge.Visible = m_config.Item("Locked_RightRidge") And CheckBoxFormRightRidge.Checked
        PictureBoxLockLeftRidgeGray.Visible = m_config.Item("Locked_LeftRidge") And Not CheckBoxFormLeftRidge.Checked
        PictureBoxLockRightRidgeGray.Visible = m_config.Item("Locked_RightRidge") And Not CheckBoxFormRightRidge.Checked

        ' Width is rederived before validation so the width check sees the new value; the pictures
        ' are refreshed last.
        RecalculateRoofWidth()
        CheckFields(False)
        RefreshPictureBoxes()

    End Sub

    ''' <summary>
    ''' Gate for RecalculateHeel; False until Load has filled the controls.
    ''' </summary>
    Private m_IsLoaded As Boolean = False

    ''' <summary>
    ''' Heel is the roof's offset from base, plus thickness/cos(pitch) when top faces are checked;
    ''' offset 100, thickness 20 and pitch 30 degrees give 123.09. Exceptions are swallowed, and the
    ''' box always shows whatever HeelHeight ends up holding.
    ''' </summary>
    Private Sub RecalculateHeel()
        If Not m_IsLoaded Then Return
        Try
            Try
                If CheckField(TextBoxSidePitch) Then
                    Dim kt As Double = GuiUnits.FeetToUserUnits(MyRoof.GetOffsetFromBase(m_roof))
                    m_config.Item("HeelHeight") = kt

                    If CheckBoxRoofTopFaces.Checked Then

                        Try
                            If CheckField(TextBoxSidePitch) Then
                                m_config.Item("HeelHeight") = RecalculateHeelTopFaces(m_config.Item("HeelHeight"), GuiUnits.FeetToUserUnits(MyRoof.GetThickness(m_roof)), GuiUnits.DegreesToRadians(TextBoxSidePitch.Text))
                            End If

                        Catch ex As Exception
                        End Try

                    End If

                End If

            Catch ex As Exception
            End Try

            ' Runs even when side pitch is invalid, so the box then shows the previous HeelHeight.
            TextBoxHeelHeight.Text = GuiUnits.Format(m_config.Item("HeelHeight"), MyUnitType.UT_Length)
            CheckField(TextBoxHeelHeight)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only in insert-by-line mode: width = roof width + 2 × overhang, using end overhang for hip
    ''' ends and side overhang otherwise, so 6000 + 2 × 500 gives 7000. An invalid overhang gives
    ''' the bare roof width.
    ''' </summary>
    Private Sub RecalculateRoofWidth()
        If m_isInsertByLineMode Then
            If m_GridEndType = "Hip End" Then

                If CheckField(TextBoxEndOverhang, , True) Then
                    TextBoxRoofWidth.Text = CDbl(m_config.Item("Roof_RoofWidth")) + TextBoxEndOverhang.Text * 2
                Else
                    TextBoxRoofWidth.Text = m_config.Item("Roof_RoofWidth")
                End If

            Else

                If CheckField(TextBoxSideOverhang, , True) Then
                    TextBoxRoofWidth.Text = CDbl(m_config.Item("Roof_RoofWidth")) + TextBoxSideOverhang.Text * 2
                Else
                    TextBoxRoofWidth.Text = m_config.Item("Roof_RoofWidth")
                End If

            End If

            CheckField(TextBoxRoofWidth)
        End If
    End Sub

    ''' <summary>
    ''' A type change rebuilds everything that depends on the type.
    ''' </summary>
    Private Sub ComboBoxGridType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxGridType.SelectedIndexChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Returns the String from MyTrussGrid.HipGirder for the selected symbol; callers use it in
    ''' Boolean context.
    ''' </summary>
    Private Function HipGirderTypeSelected() As String
        Return MyTrussGrid.HipGirder(m_GridTypes.Item(ComboBoxGridType.SelectedItem.ToString))
    End Function

    ''' <summary>
    ''' On OK, m_config is replaced by the hip dialog's dictionary, and later reads and writes use
    ''' that object.
    ''' </summary>
    Private Sub ButtonHipConfiguration_Click(sender As Object, e As EventArgs) Handles ButtonHipConfiguration.Click
        Using dialog As New DialogConfigGridHip(HipGirderTypeSelected(), CheckBoxJackTruss.Checked, m_config, m_GridEndType, False, m_JackOffsetSideCalculatedIsWrong)
            dialog.ShowDialog()
            If dialog.DialogResult = System.Windows.Forms.DialogResult.OK Then m_config = dialog.m_config
        End Using
    End Sub

    ''' <summary>
    ''' Clicking the girder picture moves focus to the hip configuration button.
    ''' </summary>
    Private Sub PictureBoxGirder_Click(sender As Object, e As EventArgs) Handles PictureBoxGirder.Click
        ButtonHipConfiguration.Focus()
    End Sub

    ''' <summary>
    ''' As with the hip dialog, OK replaces m_config with the expert dialog's dictionary.
    ''' </summary>
    Private Sub ButtonJackExpert_Click(sender As Object, e As EventArgs) Handles ButtonJackExpert.Click
        Dim dialog As New DialogConfigGridJackExpert(m_config)
        dialog.ShowDialog()
        If dialog.DialogResult = System.Windows.Forms.DialogResult.OK Then m_config = dialog.m_config
    End Sub

    ''' <summary>
    ''' Copies each roof-derived value whose lock is set into its text box. End overhang is filled
    ''' before the ridges because ridge lengths subtract it.
    ''' </summary>
    Private Sub UpdateFromRoof()

        ' Marks the config as refreshed from the roof.
        m_config.Item("UpdateFromRoof") = True

        If m_config.Item("Locked_RoofWidth") Then
            TextBoxRoofWidth.Text = m_config.Item("Roof_RoofWidth")
        End If
        If m_config.Item("Locked_SidePitch") Then
            TextBoxSidePitch.Text = m_config.Item("Roof_SidePitch")
        End If

        If m_config.Item("Locked_EndPitch") Then
            TextBoxEndPitch.Text = m_config.Item("Roof_EndPitch")
        End If
        If m_config.Item("Locked_ValleyPitch") Then
            TextBoxValleyPitch.Text = m_config.Item("Roof_ValleyPitch")
        End If
        If m_config.Item("Locked_SideOverhang") Then
            TextBoxSideOverhang.Text = m_config.Item("Roof_SideOverhang")
        End If
        If m_config.Item("Locked_EndOverhang") Then
            TextBoxEndOverhang.Text = m_config.Item("Roof_EndOverhang")
        End If
        If m_config.Item("Locked_ValleyOverhang") Then
            TextBoxValleyOverhang.Text = m_config.Item("Roof_ValleyOverhang")
        End If
        If m_config.Item("Locked_Offset") Then
            TextBoxOffset.Text = m_config.Item("Roof_Offset")
        End If
        If m_config.Item("Locked_LeftLineLength") Then
            TextBoxLeftLineLength.Text = m_config.Item("Roof_LeftLineLength")
        End If
        If m_config.Item("Locked_RightLineLength") Then
            TextBoxRightLineLength.Text = m_config.Item("Roof_RightLineLength")
        End If
        If m_config.Item("Locked_LeftRidge") AndAlso CheckBoxFormLeftRidge.Checked = True Then
            ' A ridge over 0.001 is shortened by the end overhang, so 3000 with a 500 overhang
            ' gives 2500; a zero ridge stays 0. A non-numeric end overhang makes CDbl throw
            ' InvalidCastException.
            TextBoxLeftRidge.Text = IIf(m_config.Item("Roof_LeftRidge") > 0.001, m_config.Item("Roof_LeftRidge") - CDbl(TextBoxEndOverhang.Text), m_config.Item("Roof_LeftRidge"))
        End If
        If m_config.Item("Locked_RightRidge") AndAlso CheckBoxFormRightRidge.Checked = True Then
            TextBoxRightRidge.Text = IIf(m_config.Item("Roof_RightRidge") > 0.001, m_config.Item("Roof_RightRidge") - CDbl(TextBoxEndOverhang.Text), m_config.Item("Roof_RightRidge"))
        End If
        ' The heel follows the roof only when it is locked.
        If m_config.Item("Locked_HeelHeight") Then
            RecalculateHeel()
        End If
        CheckFields(False)
    End Sub

    ''' <summary>
    ''' Leave handlers validate only with the default error setting; OK does the blocking check.
    ''' </summary>
    Private Sub TextBoxTrussGirderPly_Leave(sender As Object, e As EventArgs) Handles TextBoxTrussGirderPly.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxRoofWidth_Leave(sender As Object, e As EventArgs) Handles TextBoxRoofWidth.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxPitch_Leave(sender As Object, e As EventArgs) Handles TextBoxSidePitch.Leave
        CheckField(CType(sender, TextBox))
    End Sub


    Private Sub TextBoxTrussB_Leave(sender As Object, e As EventArgs) Handles TextBoxTrussB.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxSetBack_Leave(sender As Object, e As EventArgs) Handles TextBoxSetBack.Leave
        CheckField(CType(sender, TextBox))
    End Sub


    Private Sub TextBoxSpacing_Leave(sender As Object, e As EventArgs) Handles TextBoxSpacing.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Side overhang feeds the roof width and, for non-wall lines, the heel.
    ''' </summary>
    Private Sub TextBoxOverhang_Leave(sender As Object, e As EventArgs) Handles TextBoxSideOverhang.Leave
        CheckField(CType(sender, TextBox))
        RecalculateRoofWidth()

        If m_NotWallLines Then
            RecalculateHeelForOverhangOffset()
        End If
    End Sub


    Private Sub ButtonUpdateFromRoof_Click(sender As Object, e As EventArgs) Handles ButtonUpdateFromRoof.Click
        UpdateFromRoof()
    End Sub

    Private Sub TextBoxOffset_Leave(sender As Object, e As EventArgs) Handles TextBoxOffset.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxTrussH_Leave(sender As Object, e As EventArgs) Handles TextBoxTrussH.Leave
        CheckField(CType(sender, TextBox))
    End Sub


    Private Sub TextBoxHeelHeight_Leave(sender As Object, e As EventArgs) Handles TextBoxHeelHeight.Leave
        CheckField(CType(sender, TextBox))
    End Sub


    ''' <summary>
    ''' Declared as Object and converted to Boolean by late binding wherever it is tested.
    ''' </summary>
    Private m_NotWallLines As Object = False
    Private Sub TextBoxEndPitch_Leave(sender As Object, e As EventArgs) Handles TextBoxEndPitch.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' End overhang feeds the roof width for hip ends.
    ''' </summary>
    Private Sub TextBoxEndOverhang_Leave(sender As Object, e As EventArgs) Handles TextBoxEndOverhang.Leave
        CheckField(CType(sender, TextBox))

        RecalculateRoofWidth()
    End Sub

    Private Sub TextBoxValleyOverhang_Leave(sender As Object, e As EventArgs) Handles TextBoxValleyOverhang.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Heel = roof offset from base + side overhang × tan(side pitch); offset 100, overhang 600 and
    ''' pitch 30 degrees give 446.4. The variable named as an angle holds the tangent. A parse
    ''' failure keeps the previous heel.
    ''' </summary>
    Private Sub RecalculateHeelForOverhangOffset()
        Try

            Dim heelHeight As Double = GuiUnits.FeetToUserUnits(MyRoof.GetOffsetFromBase(m_roof))
            Dim sideOverhang As Double = TextBoxSideOverhang.Text
            Dim pitchAngleRadian As Double = Tan(GuiUnits.DegreesToRadians(TextBoxSidePitch.Text))
            m_config.Item("HeelHeight") = heelHeight + sideOverhang * pitchAngleRadian
            TextBoxHeelHeight.Text = GuiUnits.Format(m_config.Item("HeelHeight"), MyUnitType.UT_Length)
            CheckField(TextBoxHeelHeight)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Validated on leave like the other fields.
    ''' </summary>
    Private Sub TextBoxSheetingThickness_Leave(sender As Object, e As EventArgs) Handles TextBoxSheetingThickness.Leave
        CheckField(CType(sender, TextBox))
    End Sub


    Private Sub TextBoxValleyPitch_Leave(sender As Object, e As EventArgs) Handles TextBoxValleyPitch.Leave
        CheckField(CType(sender, TextBox))
    End Sub


    Private Sub TextBoxLeftLineLength_Leave(sender As Object, e As EventArgs) Handles TextBoxLeftLineLength.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxRightLineLength_Leave(sender As Object, e As EventArgs) Handles TextBoxRightLineLength.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxLeftRidge_Leave(sender As Object, e As EventArgs) Handles TextBoxLeftRidge.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxRightRidge_Leave(sender As Object, e As EventArgs) Handles TextBoxRightRidge.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Ridge checkboxes switch the ridge boxes to editable or read-only and swap the lock icons.
    ''' </summary>
    Private Sub CheckBoxFormLeftRidge_Click(sender As Object, e As EventArgs) Handles CheckBoxFormLeftRidge.Click
        RefreshForm()
    End Sub

    Private Sub CheckBoxFormRightRidge_Click(sender As Object, e As EventArgs) Handles CheckBoxFormRightRidge.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Checking the second girder makes its ply editable in update mode.
    ''' </summary>
    Private Sub CheckBoxSecondGirder_Click(sender As Object, e As EventArgs) Handles CheckBoxSecondGirder.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' F1 opens the help.
    ''' </summary>
    Private Sub DialogConfigGrid_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    ''' <summary>
    ''' Recalculates the heel from the roof; this does nothing before Load completes.
    ''' </summary>
    Private Sub CheckBoxRoofTopFaces_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxRoofTopFaces.CheckedChanged
        RecalculateHeel()
    End Sub

    ''' <summary>
    ''' Lowers the heel by half the top chord height measured along the pitch (pitch in radians,
    ''' floored at 0); 100 − (45/2)/cos(0) gives 77.5.
    ''' </summary>
    Public Shared Function RecalculateHeelBottomFaces(initialHeel As Double, TCH_H As Double, Pitch As Double) As Double
        Dim returnHeel As Double = 0

        Try
            returnHeel = initialHeel - (TCH_H / 2) / Math.Cos(Pitch)

            If returnHeel < 0 Then
                returnHeel = 0
            End If

        Catch ex As Exception
        End Try

        Return returnHeel
    End Function

    ''' <summary>
    ''' Raises the heel by the roof thickness measured along the pitch, with the pitch in radians;
    ''' 100 + 20/cos(30 degrees) gives 123.09. The result is floored at 0.
    ''' </summary>
    Public Shared Function RecalculateHeelTopFaces(initialHeel As Double, roofThickness As Double, Pitch As Double) As Double
        Dim returnHeel As Double = 0

        Try
            returnHeel = initialHeel + (roofThickness) / Math.Cos(Pitch)

            If returnHeel < 0 Then
                returnHeel = 0
            End If

        Catch ex As Exception
        End Try

        Return returnHeel
    End Function
End Class
