' Sets up the girder dialog. The constructor copies ridge, wall, source girder, corner beam and
' rafter geometry from a dictionary into fields. The Load handler then fills the controls in this
' order: beam types, defaults, levels, slopes in degrees, any saved control state, then source
' girder and wall overrides, and finally limits and refresh. CheckField validates one text box by
' matching its name to a numeric range, and uses wider bounds when called for calculation.
Imports System.ComponentModel
Imports Tallenex.Mui.Forms
Imports Tallenex.Gui
Imports Autodesk.Revit.UI
Imports Autodesk.Revit.DB
Imports Tallenex.Revit.Libs
Imports GalvoLio.Utilities
Imports GalvoLio.ElementUtils
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.GeometryAnalyzer.Models.ModelGeometry

Namespace GalvoLio.Revit.Rafter.Forms
 Partial Friend Class FormGirder
  Inherits MuiForm

  ''' <summary>
  ''' Flag shared with the rest of the class; Load clears it while binding the beam type list if a
  ''' current type exists, then sets it back to True.
  ''' </summary>
  Dim _proceed As Boolean = True

  ''' <summary>
  ''' Every key read below must be in data, because the Dictionary indexer throws
  ''' KeyNotFoundException for a missing key; control_data is optional saved control state.
  ''' </summary>
  Public Sub New(data As Dictionary(Of String, Object),
                 Optional control_data As Dictionary(Of String, Object) = Nothing)

   ' This call is required by the designer.
   InitializeComponent()

   ' Add any initialization after the InitializeComponent() call.

   FormUtils.TextRendering.Set(Me)

   ' Load reads this as KeyValuePair(Of Double, Level) entries; the Double key is an elevation in
   ' feet, converted to user units for display.
   m_LevelList = data("LevelList") '- Storage for Revit Levels

   ' Load uses RidgeZ minus GirderBeamZ as the default vertical distance from the ridge.
   m_RidgeZ = data("RidgeZ")               '- Ridge Elevation (Z) in project coord
   m_WallDefined = data("WallDefined")     '- Wall or Beam on right
   m_WallWidth = data("WallWidth")         '- Wall or beam width(thickness)
   m_WallZ = data("WallZ")

   m_WallOrBeam = data("WallOrBeam")

   ' When SourceGirderDefined is set, its B, H and Z minus offset are shown in Load; Intersect
   ' also locks B and H to these sizes, and IntersectionLeft picks the connected end.
   m_SourceGirderDefined = data("SourceGirderDefined")
   m_SourceGirderB = data("SourceGirderB")
   m_SourceGirderH = data("SourceGirderH")
   m_SourceGirderZ = data("SourceGirderZ")
   m_SourceGirderOffset = data("SourceGirderOffset")
   m_SourceGirderIntersect = data("SourceGirderIntersect")
   m_SourceGirderIntersectionLeft = data("SourceGirderIntersectionLeft")

   m_GirderBeamZ = data("GirderBeamZ")

   m_TopCutBySlope = data("TopCutBySlope")
   m_RotateBySlope = data("RotateBySlope")

   ' Initial end connections; Load overrides them when the source girder intersects.
   m_GirderEndLeftConnected = data("LeftEndConnected")
   m_GirderEndRightConnected = data("RightEndConnected")

   ' Slope angles are in radians and are converted to degrees in Load; a Type of "Common" disables
   ' the modify option for that side.
   m_CornerBeamLeftBottomZ = data("CornerBeamLeftBottomZ")
   m_CornerBeamLeftTopZ = data("CornerBeamLeftTopZ")
   m_CornerBeamLeftB = data("CornerBeamLeftB")
   m_CornerBeamLeftH = data("CornerBeamLeftH")
   m_CornerBeamLeftSlopeAngle = data("CornerBeamLeftSlopeAngle")
   m_CornerBeamLeftSBSAngle = data("CornerBeamLeftSBSAngle")
   m_CornerBeamLeftType = data("CornerBeamLeftType")
   m_CornerBeamLeftOtherSBSH = data("CornerBeamLeftOtherSBSH")
   m_CornerBeamLeftOtherSBSSlopeAngle = data("CornerBeamLeftOtherSBSSlopeAngle")
   m_CornerBeamLeftOtherSBSAngle = data("CornerBeamLeftOtherSBSAngle")
   m_CornerBeamLeft_B_Start = data("CornerBeamLeft_B_Start")
   m_CornerBeamLeft_B_Left_Start = data("CornerBeamLeft_B_Left_Start")
   m_CornerBeamLeft_B_Right_Start = data("CornerBeamLeft_B_Right_Start")
   m_CornerBeamLeft_B_End = data("CornerBeamLeft_B_End")
   m_CornerBeamLeft_B_Left_End = data("CornerBeamLeft_B_Left_End")
   m_CornerBeamLeft_B_Right_End = data("CornerBeamLeft_B_Right_End")
   m_CornerBeamLeft_Horizontal_Start_Cut_From_Top = data("CornerBeamLeft_Horizontal_Start_Cut_From_Top")

   m_CornerBeamRightBottomZ = data("CornerBeamRightBottomZ")
   m_CornerBeamRightTopZ = data("CornerBeamRightTopZ")
   m_CornerBeamRightB = data("CornerBeamRightB")
   m_CornerBeamRightH = data("CornerBeamRightH")
   m_CornerBeamRightSlopeAngle = data("CornerBeamRightSlopeAngle")
   m_CornerBeamRightSBSAngle = data("CornerBeamRightSBSAngle")
   m_CornerBeamRightType = data("CornerBeamRightType")
   m_CornerBeamRightOtherSBSH = data("CornerBeamRightOtherSBSH")
   m_CornerBeamRightOtherSBSSlopeAngle = data("CornerBeamRightOtherSBSSlopeAngle")
   m_CornerBeamRightOtherSBSAngle = data("CornerBeamRightOtherSBSAngle")
   m_CornerBeamRight_B_Start = data("CornerBeamRight_B_Start")
   m_CornerBeamRight_B_Left_Start = data("CornerBeamRight_B_Left_Start")
   m_CornerBeamRight_B_Right_Start = data("CornerBeamRight_B_Right_Start")
   m_CornerBeamRight_B_End = data("CornerBeamRight_B_End")
   m_CornerBeamRight_B_Left_End = data("CornerBeamRight_B_Left_End")
   m_CornerBeamRight_B_Right_End = data("CornerBeamRight_B_Right_End")
   m_CornerBeamRight_Horizontal_Start_Cut_From_Top = data("CornerBeamRight_Horizontal_Start_Cut_From_Top")

   m_RafterB = data("RafterB")
   m_RafterH = data("RafterH")
   m_RafterHCut = data("RafterHCut")
   m_RafterSlopeAngle = data("RafterSlopeAngle")

   ' Applied in Load after the defaults but before the source girder and wall blocks, so those
   ' blocks still take precedence over restored values.
   Me.control_data = control_data

  End Sub

  Private Sub DialogGirderConfig_Load(sender As Object, e As EventArgs) Handles Me.Load

   'Type
   If CollectionUtils.IsNullOrEmpty(beamTypes) = False Then

    ' Binding DataSource can raise SelectedIndexChanged; the handler is then called explicitly
    ' with Nothing arguments so it runs once for the final selection.
    _proceed = CurrentBeamType Is Nothing
    ComboBoxBeamType.DataSource = beamTypes
    _proceed = True
    If CurrentBeamType IsNot Nothing Then
     ComboBoxBeamType.SelectedItem = CurrentBeamType
     ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
    Else
     ' Index 0 exists here because IsNullOrEmpty returned False.
     ComboBoxBeamType.SelectedIndex = 0
     ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
    End If
   End If

   TextBoxRafterHCut.Text = m_RafterHCut

   'БАЛКА КОНТЕКСТА
   RadioButtonDistanceVertRidge.Checked = True
   ' Default vertical distance, e.g. RidgeZ 12.0 and GirderBeamZ 9.5 give "2.5".
   TextBoxDistanceVertRidge.Text = m_RidgeZ - m_GirderBeamZ

   RadioButtonTopCutBySlope.Checked = m_TopCutBySlope
   RadioButtonRotateBySlope.Checked = m_RotateBySlope
   ' Cut by HCut is checked only when neither the top-cut nor the rotate flag is set.
   RadioButtonCutByHCut.Checked = (m_TopCutBySlope = False) And (m_RotateBySlope = False)

   RadioEndLeftConnected.Checked = m_GirderEndLeftConnected
   RadioEndRightConnected.Checked = m_GirderEndRightConnected

   'Список уровней
   Dim iLevel As Integer = 0
   ' Each entry shows the level name and its elevation converted from feet and rounded to the
   ' length precision.
   For Each LevelItem As KeyValuePair(Of Double, Level) In m_LevelList
    ComboBoxLevels.Items.Add(LevelItem.Value.Name & " (" & MyGUI.Format(GuiUnits.FeetToUserUnits(LevelItem.Key, MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)) & ")")
    iLevel = iLevel + 1
   Next
   ' Needs at least one level, because setting index 0 on an empty combo box throws
   ' ArgumentOutOfRangeException.
   If ComboBoxLevels.SelectedIndex < 0 Then ComboBoxLevels.SelectedIndex = 0

   'Elevation
   LabelRidgeElevation.MuiArg0 = MyGUI.Format(m_RidgeZ, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))

   'Variants
   GroupBoxLeftBeam.MuiVariant = m_CornerBeamLeftType
   ' The corner type strings select the text variant of each group box.
   GroupBoxRightBeam.MuiVariant = m_CornerBeamRightType

   'Отключить модификацию угловой балки
   If m_CornerBeamLeftType = "Common" Then RadioButtonLeftBeamModify.Enabled = False
   ' A "Common" corner beam cannot be modified, so its modify option is disabled.
   If m_CornerBeamRightType = "Common" Then RadioButtonRightBeamModify.Enabled = False


   'ВВОД НАСТРОЕК КОНСТРУКЦИИ
   ' Поля расчета элементов °
   TextBoxRafterSlope.Text = GuiUnits.RadiansToDegrees(m_RafterSlopeAngle)
   ' Slopes are shown in degrees and checked against the 3 to 80 range in CheckField.
   CheckField(TextBoxRafterSlope)

   TextBoxLeftBeamSlope.Text = GuiUnits.RadiansToDegrees(m_CornerBeamLeftSlopeAngle)
   TextBoxRightBeamSlope.Text = GuiUnits.RadiansToDegrees(m_CornerBeamRightSlopeAngle)
   CheckField(TextBoxLeftBeamSlope)
   CheckField(TextBoxRightBeamSlope)


   ' Restores the saved state over the defaults set above; the source girder and wall blocks below
   ' may overwrite it again.
   If control_data IsNot Nothing Then MyGUI.ControlsDeSerialize(Me, control_data)

   If (m_SourceGirderDefined = True) Then

    ' For an intersecting source girder, B and H take its sizes and become read-only, and the lock
    ' icons are shown.
    If m_SourceGirderIntersect Then

     TextBoxB.Text = m_SourceGirderB
     TextBoxH.Text = m_SourceGirderH

     MyGUI.ReadOnlyField(TextBoxB, True)
     MyGUI.ReadOnlyField(TextBoxH, True)
     PictureBoxLockB.Visible = True
     PictureBoxLockH.Visible = True
     PictureBoxLockHCut.Visible = True

     If m_SourceGirderIntersectionLeft = True Then
      RadioEndLeftConnected.Checked = True
     Else
      RadioEndRightConnected.Checked = True
     End If

    End If

    PictureBoxLockPosition.Visible = True

    LabelSourceGirderSelected.MuiVariant = "Selected"
    LabelSourceGirderDimensions.Visible = True
    LabelSourceGirderDimensions.MuiArg0 = MyGUI.Format(m_SourceGirderB, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
    LabelSourceGirderDimensions.MuiArg1 = MyGUI.Format(m_SourceGirderH, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
    ' The shown elevation is Z minus offset, e.g. Z 10.0 and offset 0.5 give 9.5.
    LabelSourceGirderDimensions.MuiArg2 = MyGUI.Format(m_SourceGirderZ - m_SourceGirderOffset, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
   Else
    LabelSourceGirderSelected.MuiVariant = "NotSelected"
    LabelSourceGirderDimensions.Visible = False
   End If

   If m_WallDefined = True Then
    ' Forces 0 only when this option was not already checked, so a restored horizontal distance is
    ' kept.
    If (RadioButtonDistanceHorWallOrBeam.Checked = False) Then
     RadioButtonDistanceHorWallOrBeam.Checked = True
     TextBoxDistanceHorWallOrBeam.Text = "0"
    End If
    RadioButtonDistanceHorWallOrBeam.MuiVariant = m_WallOrBeam
    LabelWallOrBeamWidth.MuiArg0 = MyGUI.Format(m_WallWidth, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
    LabelWallOrBeamWidth.Visible = True
   Else
    RadioButtonDistanceHorWallOrBeam.MuiVariant = "Nothing"
    LabelWallOrBeamWidth.Visible = False
   End If

   ' With a source girder but no wall, the vertical distance is recalculated from the girder, e.g.
   ' ridge 15.0, Z 10.0 and offset 0.5 give 5.5; this replaces both the default and any restored
   ' value.
   If m_SourceGirderDefined = True And m_WallDefined = False Then
    RadioButtonDistanceVertRidge.Checked = True
    TextBoxDistanceVertRidge.Text = m_RidgeZ - (m_SourceGirderZ - m_SourceGirderOffset)
   End If

   CheckField(TextBoxB)
   CheckField(TextBoxH)
   CheckField(TextBoxRafterHCut)

   ' The distance cases in CheckField read the m_Limit fields filled here, so their
   ' non-calculation checks are only meaningful after this call.
   CalculateLimits() 'Calculation Min/Max values

   RefreshFields()
   RefreshPreview()

   'Automatically select OK button when enter key pressed
   FormUtils.AutoFocusControl.Bind(Me, ButtonOK)

   GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxBeamType)
   GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxLevels)


  End Sub

  ''' <summary>
  ''' Returns whether the text box holds a number in the range chosen by its Name. The forCalc
  ''' option uses wide bounds, otherwise the tighter input bounds apply; each bound is chosen by
  ''' ValueByUnitSystem from a pair of values.
  ''' </summary>
  Private Function CheckField(ctrl As System.Windows.Forms.TextBox,
                              Optional showError As Boolean = False,
                              Optional forCalc As Boolean = False) As Boolean
   Dim result As Boolean
   Dim showErr As TriState = TriState.UseDefault
   If forCalc Then showErr = TriState.False
   ' If both flags are set, showError wins and errors are shown.
   If showError Then showErr = TriState.True

   ' Decimal precision for length fields; the angle fields use a fixed 3 instead.
   Dim prec As Integer = GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)

   Select Case ctrl.Name
    Case TextBoxRafterSlope.Name, TextBoxLeftBeamSlope.Name, TextBoxRightBeamSlope.Name
     ' Angles must be between 3 and 80 degrees, with 3 decimals.
     result = MyGUI.CheckNumber(ctrl, 3, 80, showErr, 3)
    Case TextBoxB.Name, TextBoxH.Name, TextBoxRafterB.Name, TextBoxRafterH.Name,
         TextBoxLeftBeamB.Name, TextBoxLeftBeamH.Name,
         TextBoxRightBeamB.Name, TextBoxRightBeamH.Name
     If forCalc Then
      ' For calculation, zero is allowed and the maximum is ten times the input maximum (30500
      ' against 3050, and 1200 against 120).
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(0, 0, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(1, 0.03, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined), showErr, prec)
     End If
    Case TextBoxRafterHCut.Name, TextBoxLeftBeamHCut.Name, TextBoxRightBeamHCut.Name
     If forCalc Then
      ' For calculation, the cut depth may also be negative, down to the negated maximum.
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(0, 0, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined), showErr, prec)
     End If
    Case TextBoxRafterSeatCut.Name, TextBoxLeftBeamSeatCut.Name, TextBoxRightBeamSeatCut.Name
     If forCalc Then
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(0, 0, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined), showErr, prec)
     End If
    Case TextBoxDistanceVertRidge.Name
     If forCalc Then
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      ' Input bounds come from the limits computed in CalculateLimits.
      result = MyGUI.CheckNumber(ctrl, m_LimitDistanceVertRidgeMin, m_LimitDistanceVertRidgeMax, showErr, prec)
     End If
    Case TextBoxDistanceVertLevel.Name
     If forCalc Then
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      result = MyGUI.CheckNumber(ctrl, m_LimitDistanceVertLevelMin, m_LimitDistanceVertLevelMax, showErr, prec)
     End If
    Case TextBoxDistanceHorRidge.Name
     If forCalc Then
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      result = MyGUI.CheckNumber(ctrl, m_LimitDistanceHorRidgeMin, m_LimitDistanceHorRidgeMax, showErr, prec)
     End If
    Case TextBoxDistanceHorWallOrBeam.Name
     If forCalc Then
      result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined), showErr, prec)
     Else
      result = MyGUI.CheckNumber(ctrl, m_LimitDistanceHorWallMin, m_LimitDistanceHorWallMax, showErr, prec)
     End If
    Case Else
     ' Any text box not listed above reports an error and fails validation; matching is by Name,
     ' so each case depends on distinct control names.
     GuiMessageBox.ShowError("Error: CheckField: field '" & ctrl.Name & "' not supported", "CheckFieldError")
     result = False
   End Select

   Return (result)
  End Function

 End Class
End Namespace
