' Keeps the girder form's input fields in step with its radio buttons and stored member data, then
' derives the values that depend on them. RefreshFields first sets which size and distance boxes
' are editable and fills the read-only ones. It then computes the allowed range for each way of
' placing the girder (vertical from ridge or level, horizontal from ridge or wall/beam) and shows
' the range for the checked option on LabelCalculatedLimits. From the checked option it derives
' m_GirderBeamZ, and from that the corner-beam height cuts and finally all seat cuts, so each
' stage reads what the one before wrote. Leaving any of three distance boxes re-runs the whole
' chain.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Tallenex.Revit.Extentions
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.Exceptions
Imports Autodesk.Revit.UI
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.ElementExtentions
Imports GalvoLio.ElementUtils
Imports GalvoLio.Geometry
Imports GalvoLio.Licensing
Imports GalvoLio.Repository
Imports GalvoLio.Revit.FramingExtensions4D
Imports GalvoLio.Revit.RafterGeneration
Imports GalvoLio.Utilities
Imports Tallenex.Revit.Libs
Imports Tallenex.Gui

Namespace GalvoLio.Revit.Rafter.Forms

Partial Friend Class FormGirder
  Inherits Tallenex.Mui.Forms.MuiForm

#Region "RefreshFields"

    ''' <summary>
    ''' All edity fields are refreshed and than their limits are calculated
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshFields()
      'Make fields read-only if is not checked associated radio button
      MyGUI.ReadOnlyField(TextBoxRafterB, Not RadioButtonRafterModify.Checked)
      ' Each size box is editable only while its Modify radio button is checked; when the ReadOnly
      ' radio is checked instead, the stored sizes are written into the box further down.
      MyGUI.ReadOnlyField(TextBoxRafterH, Not RadioButtonRafterModify.Checked)
      MyGUI.ReadOnlyField(TextBoxLeftBeamB, Not RadioButtonLeftBeamModify.Checked)
      MyGUI.ReadOnlyField(TextBoxLeftBeamH, Not RadioButtonLeftBeamModify.Checked)
      MyGUI.ReadOnlyField(TextBoxRightBeamB, Not RadioButtonRightBeamModify.Checked)
      MyGUI.ReadOnlyField(TextBoxRightBeamH, Not RadioButtonRightBeamModify.Checked)
      'Make TextBoxRafterHCut read-only in specified cases
      MyGUI.ReadOnlyField(TextBoxRafterHCut, (m_SourceGirderDefined And (m_SourceGirderIntersect Or m_WallDefined)) Or RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked)
      ' The height cut is locked when a source girder exists and it intersects or a wall is
      ' defined, or when either slope-based option is chosen. For the slope options it is also
      ' forced to "0" (the number is converted to text) and re-checked.
      If RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked Then
        TextBoxRafterHCut.Text = 0
        CheckField(TextBoxRafterHCut, False, False)
      End If
      'Prepare data in read-only fields
      If RadioButtonRafterReadOnly.Checked Then
        ' Stored rafter sizes overwrite any typed text whenever the rafter is read-only.
        TextBoxRafterB.Text = m_RafterB
        TextBoxRafterH.Text = m_RafterH
      End If
      ' Checked in both modes, so typed values are validated as well as stored ones.
      CheckField(TextBoxRafterB, False, False)
      CheckField(TextBoxRafterH, False, False)
      '
      If RadioButtonLeftBeamReadOnly.Checked Then
        ' A Common corner beam copies the rafter sizes from the text boxes, so this must run after
        ' the rafter boxes are settled above. Other types use their own stored sizes.
        If m_CornerBeamLeftType = "Common" Then
          TextBoxLeftBeamB.Text = TextBoxRafterB.Text
          TextBoxLeftBeamH.Text = TextBoxRafterH.Text
        Else
          TextBoxLeftBeamB.Text = m_CornerBeamLeftB
          TextBoxLeftBeamH.Text = m_CornerBeamLeftH
        End If
      End If
      CheckField(TextBoxLeftBeamB, False, False)
      CheckField(TextBoxLeftBeamH, False, False)
      ' Same rule as the left beam, applied to the right beam's fields.
      If RadioButtonRightBeamReadOnly.Checked Then
        If m_CornerBeamRightType = "Common" Then
          TextBoxRightBeamB.Text = TextBoxRafterB.Text
          TextBoxRightBeamH.Text = TextBoxRafterH.Text
        Else
          TextBoxRightBeamB.Text = m_CornerBeamRightB
          TextBoxRightBeamH.Text = m_CornerBeamRightH
        End If
      End If
      CheckField(TextBoxRightBeamB, False, False)
      CheckField(TextBoxRightBeamH, False, False)
      'Test if RadioButtonDistanceVertRidge, RadioButtonDistanceVertLevel, RadioButtonDistanceHorRidge, RadioButtonDistanceHorWallOrBeam can be selected (in the case of existing girder intersection)
      RadioButtonDistanceVertRidge.Enabled = Not m_SourceGirderDefined
      ' With a source girder, all four placement options are disabled; the wall/beam option also
      ' needs a wall to be defined.
      RadioButtonDistanceVertLevel.Enabled = Not m_SourceGirderDefined
      RadioButtonDistanceHorRidge.Enabled = Not m_SourceGirderDefined
      RadioButtonDistanceHorWallOrBeam.Enabled = Not m_SourceGirderDefined And m_WallDefined
      'Make fields not enabled if proper radio button is not selected
      MyGUI.ReadOnlyField(TextBoxDistanceVertRidge, Not RadioButtonDistanceVertRidge.Checked Or m_SourceGirderDefined)
      ' A distance box is editable only while its radio button is checked. The wall/beam box stays
      ' editable under a source girder only when a wall is defined.
      MyGUI.ReadOnlyField(TextBoxDistanceVertLevel, Not RadioButtonDistanceVertLevel.Checked Or m_SourceGirderDefined)
      MyGUI.ReadOnlyField(TextBoxDistanceHorRidge, Not RadioButtonDistanceHorRidge.Checked Or m_SourceGirderDefined)
      MyGUI.ReadOnlyField(TextBoxDistanceHorWallOrBeam, Not RadioButtonDistanceHorWallOrBeam.Checked Or (m_SourceGirderDefined And Not m_WallDefined))
      'Prepare absolute Z coordinate of the level on which girder start to rotate. Is used in calculation of the limits.
      Dim zDatum As Double = 0
      ' zDatum is the elevation of the level whose position in m_LevelList equals the combo
      ' selection, converted to user units and rounded. This relies on the combo listing levels in
      ' the same order the list enumerates them. The loop does not stop early, and zDatum stays 0
      ' when nothing is selected.
      If ComboBoxLevels.SelectedIndex >= 0 Then
        Dim i As Integer = 0
        For Each kvp As KeyValuePair(Of Double, Level) In m_LevelList
          If i = ComboBoxLevels.SelectedIndex Then
            zDatum = Math.Round(GuiUnits.FeetToUserUnits(kvp.Value.ProjectElevation, MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
          End If
          i += 1
        Next
      End If
      'Set default limits
      Dim Height As Double = 0
      ' Height stays 0 unless TextBoxH passes the check, so an invalid height is simply left out
      ' of the level limits.
      If CheckField(TextBoxH, False, True) Then Height = TextBoxH.Text
      ' Geometric limits are used only when the Z range is known; otherwise the fixed defaults in
      ' the Else branch apply.
      If m_LimitsZDefined Then
        'Distance in vertical direction from Ridge
        ' save results to module level variable
        m_LimitDistanceVertRidgeMin = Math.Round(m_RidgeZ - m_LimitMaxZ, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        ' Example: ridge 5000, Z range 2000 to 4000 gives a distance of 1000 to 3000 below the
        ' ridge. The limits of every option are stored, but only the checked option updates the
        ' label.
        m_LimitDistanceVertRidgeMax = Math.Round(m_RidgeZ - m_LimitMinZ, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        If RadioButtonDistanceVertRidge.Checked Then
          ' An inverted range shows the CannotCalculate variant and leaves the label arguments as
          ' they were.
          If m_LimitDistanceVertRidgeMin > m_LimitDistanceVertRidgeMax Then
            LabelCalculatedLimits.MuiVariant = "CannotCalculate"
            LabelCalculatedLimits.Visible = True
          Else
            LabelCalculatedLimits.MuiVariant = "VerticalRidge"
            LabelCalculatedLimits.MuiArg0 = MyGUI.Format(m_LimitDistanceVertRidgeMin, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelCalculatedLimits.MuiArg1 = MyGUI.Format(m_LimitDistanceVertRidgeMax, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelCalculatedLimits.Visible = True
          End If
        End If
        'Distance in vertical direction from Level
        m_LimitDistanceVertLevelMin = Math.Round(m_LimitMinZ - zDatum - Height * IIf(RadioButtonRotateBySlope.Checked, Math.Cos(m_RafterSlopeAngle), 1), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        ' Example: Z range 2000 to 4000, zDatum 0, height 200 gives 1800 to 3800. With rotate by
        ' slope at 30°, the height counts as 200·cos30 ≈ 173.2.
        m_LimitDistanceVertLevelMax = Math.Round(m_LimitMaxZ - zDatum - Height * IIf(RadioButtonRotateBySlope.Checked, Math.Cos(m_RafterSlopeAngle), 1), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        If RadioButtonDistanceVertLevel.Checked Then
          If m_LimitDistanceVertLevelMin > m_LimitDistanceVertLevelMax Then
            LabelCalculatedLimits.MuiVariant = "CannotCalculate"
            LabelCalculatedLimits.Visible = True
          Else
            LabelCalculatedLimits.MuiVariant = "VerticalLevel"
            LabelCalculatedLimits.MuiArg0 = MyGUI.Format(m_LimitDistanceVertLevelMin, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelCalculatedLimits.MuiArg1 = MyGUI.Format(m_LimitDistanceVertLevelMax, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelCalculatedLimits.Visible = True
          End If
        Else
          ' When the level option is not checked, its range is widened to ±50000, replacing the
          ' values computed just above.
          m_LimitDistanceVertLevelMin = -50000
          m_LimitDistanceVertLevelMax = 50000
        End If
        'Horizontal distance from Ridge
        m_LimitDistanceHorRidgeMin = Math.Round((m_RidgeZ - m_LimitMaxZ) / Math.Tan(m_RafterSlopeAngle) - ((TextBoxRafterH.Text - TextBoxRafterHCut.Text) / Math.Sin(m_RafterSlopeAngle) + TextBoxB.Text / 2 - IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, TextBoxB.Text / 2, 0)), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        ' This is the inverse of the girder Z formula for the horizontal ridge option. Example:
        ' slope 45°, ridge minus max Z = 1000, rafter H 200, cut 50, B 100 gives 1000 −
        ' (150/0.7071 + 50) ≈ 737.9. The B/2 term cancels for the slope options.
        m_LimitDistanceHorRidgeMax = Math.Round((m_RidgeZ - m_LimitMinZ) / Math.Tan(m_RafterSlopeAngle) - ((TextBoxRafterH.Text - TextBoxRafterHCut.Text) / Math.Sin(m_RafterSlopeAngle) + TextBoxB.Text / 2 - IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, TextBoxB.Text / 2, 0)), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        If RadioButtonDistanceHorRidge.Checked Then
          If m_LimitDistanceHorRidgeMin > m_LimitDistanceHorRidgeMax Then
            LabelCalculatedLimits.MuiVariant = "CannotCalculate"
            LabelCalculatedLimits.Visible = True
          Else
            LabelCalculatedLimits.MuiVariant = "HorizontalRidge"
            LabelCalculatedLimits.MuiArg0 = MyGUI.Format(m_LimitDistanceHorRidgeMin, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelCalculatedLimits.MuiArg1 = MyGUI.Format(m_LimitDistanceHorRidgeMax, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelCalculatedLimits.Visible = True
          End If
        End If
        'Horizontal distance from Wall
        If m_WallDefined Then
          ' The negation reverses the direction, so the minimum comes from m_LimitMinZ, whose
          ' larger drop from the wall gives the more negative distance. This is the inverse of the
          ' girder Z formula for the wall option.
          m_LimitDistanceHorWallMin = -Math.Round((m_WallZ - m_LimitMinZ) / Math.Tan(m_RafterSlopeAngle) - ((TextBoxRafterH.Text - TextBoxRafterHCut.Text) / Math.Sin(m_RafterSlopeAngle) + TextBoxB.Text / 2 - IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, TextBoxB.Text / 2, 0)), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
          m_LimitDistanceHorWallMax = -Math.Round((m_WallZ - m_LimitMaxZ) / Math.Tan(m_RafterSlopeAngle) - ((TextBoxRafterH.Text - TextBoxRafterHCut.Text) / Math.Sin(m_RafterSlopeAngle) + TextBoxB.Text / 2 - IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, TextBoxB.Text / 2, 0)), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
          'Horizontal distance from Wall
          If RadioButtonDistanceHorWallOrBeam.Checked Then
            If m_LimitDistanceHorWallMin > m_LimitDistanceHorWallMax Then
              LabelCalculatedLimits.MuiVariant = "CannotCalculate"
              LabelCalculatedLimits.Visible = True
            Else
              ' The label variant name is "Horizontal" followed by m_WallOrBeam.
              LabelCalculatedLimits.MuiVariant = "Horizontal" & m_WallOrBeam
              LabelCalculatedLimits.MuiArg0 = MyGUI.Format(m_LimitDistanceHorWallMin, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
              LabelCalculatedLimits.MuiArg1 = MyGUI.Format(m_LimitDistanceHorWallMax, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
              LabelCalculatedLimits.Visible = True
            End If
          End If
        End If
      Else
        ' Fixed fallback ranges; the wall limits are left unchanged here and the label is hidden.
        m_LimitDistanceVertRidgeMin = 300
        m_LimitDistanceVertRidgeMax = 10000
        m_LimitDistanceVertLevelMin = -50000
        m_LimitDistanceVertLevelMax = 50000
        m_LimitDistanceHorRidgeMin = 100
        m_LimitDistanceHorRidgeMax = 50000
        LabelCalculatedLimits.Visible = False
      End If
      'Recalculate and prepare data for Girder point
      m_GirderBeamZ = 0
      ' Z is cleared first and marked defined only when the checked option's inputs pass their
      ' checks. If more than one branch ran, the later one would win.
      m_GirderBeamZDefined = False
      If RadioButtonDistanceVertRidge.Checked = True Then
        If CheckField(TextBoxDistanceVertRidge, False, True) Then
          ' Example: ridge 5000, distance 1200 gives girder Z 3800.
          m_GirderBeamZ = m_RidgeZ - TextBoxDistanceVertRidge.Text
          m_GirderBeamZDefined = True
        End If
        ' Re-checked whether or not a value was derived, so the box's check runs on every refresh.
        CheckField(TextBoxDistanceVertRidge, False, False)
      End If
      'Distance in vertical direction from Level
      If RadioButtonDistanceVertLevel.Checked = True Then
        If CheckField(TextBoxDistanceVertLevel, False, True) And CheckField(TextBoxH, False, True) Then
          ' Example: zDatum 3000, distance 500, height 200 gives 3700; with rotate by slope the
          ' height is scaled by the cosine of the rafter slope.
          m_GirderBeamZ = zDatum + TextBoxDistanceVertLevel.Text + TextBoxH.Text * IIf(RadioButtonRotateBySlope.Checked, Math.Cos(m_RafterSlopeAngle), 1)
          m_GirderBeamZDefined = True
        End If
        CheckField(TextBoxDistanceVertLevel, False, False)
      End If
      If RadioButtonDistanceHorRidge.Checked = True Then
        If CheckField(TextBoxDistanceHorRidge, False, True) And CheckField(TextBoxRafterH, False, True) And CheckField(TextBoxRafterHCut, False, True) And CheckField(TextBoxB, False, True) Then
          ' The horizontal distance plus the rafter offset is turned into a drop below the ridge
          ' by the slope tangent. Example: 45°, distance 737.9, offset 262.1 gives ridge − 1000.
          m_GirderBeamZ = m_RidgeZ - (TextBoxDistanceHorRidge.Text + ((TextBoxRafterH.Text - TextBoxRafterHCut.Text) / Math.Sin(m_RafterSlopeAngle) + TextBoxB.Text / 2 - IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, TextBoxB.Text / 2, 0))) * Math.Tan(m_RafterSlopeAngle)
          m_GirderBeamZDefined = True
        End If
        CheckField(TextBoxDistanceHorRidge, False, False)
      End If
      'Horizontal distance from Wall
      If RadioButtonDistanceHorWallOrBeam.Checked Then
        If CheckField(TextBoxDistanceHorWallOrBeam, False, True) And CheckField(TextBoxRafterH, False, True) And CheckField(TextBoxRafterHCut, False, True) And CheckField(TextBoxB, False, True) Then
          ' Same as the ridge case measured from the wall, with the distance negated so that it
          ' runs the opposite way.
          m_GirderBeamZ = m_WallZ - (-TextBoxDistanceHorWallOrBeam.Text + ((TextBoxRafterH.Text - TextBoxRafterHCut.Text) / Math.Sin(m_RafterSlopeAngle) + TextBoxB.Text / 2 - IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, TextBoxB.Text / 2, 0))) * Math.Tan(m_RafterSlopeAngle)
          m_GirderBeamZDefined = True
        End If
        CheckField(TextBoxDistanceHorWallOrBeam, False, False)
      End If

      ' Called only after the girder Z fields have been recomputed in this pass.
      RefreshGirderZ()

      'Set TextBoxLeftBeamHCut
      If m_CornerBeamLeftType = "Common" Then
        ' A Common corner beam takes the rafter's height cut unchanged.
        TextBoxLeftBeamHCut.Text = TextBoxRafterHCut.Text
      Else
        ' A non-Common cut needs a defined girder Z and valid rafter and beam sizes; otherwise the
        ' cut is set to "0".
        If m_GirderBeamZDefined And CheckField(TextBoxRafterHCut, False, True) And CheckField(TextBoxRafterH, False, True) And CheckField(TextBoxLeftBeamH, False, True) And CheckField(TextBoxLeftBeamB, False, True) Then
          Dim A12, S11, S12, Z11, Z12, ZB11 As Double
          Z11 = 0 'Ridge level
          ' Z12 is the girder height above the corner beam's bottom, with Z11 as the zero
          ' reference.
          Z12 = m_GirderBeamZ - m_CornerBeamLeftBottomZ 'Dimension L
          A12 = m_RafterSlopeAngle
          S11 = TextBoxRafterH.Text
          S12 = TextBoxRafterHCut.Text
          ' Example: Z12 1000, rafter H 200, cut 50, slope 45° gives (1000 + 150/0.7071)/1 ≈
          ' 1212.13.
          ZB11 = ((Z12 - Z11 + (S11 - S12) / Math.Cos(A12)) / Math.Tan(A12))

          ' Not connected ends and Valley beams use the formula below, which differs from the
          ' other branch only by the L/2/tan(Beta) term. Algebraically, its first bracketed part
          ' reduces to Z12.
          If RadioEndLeftNotConnected.Checked Or m_CornerBeamLeftType = "Valley" Then
            Dim L As Double = TextBoxLeftBeamB.Text
            Dim H As Double = TextBoxLeftBeamH.Text
            Dim Beta As Double = m_CornerBeamLeftSBSAngle
            Dim Alpha1 As Double = m_CornerBeamLeftSlopeAngle
            Dim As1 As Double = ZB11
            Dim S12a As Double = S12
            ' Example: A12 45°, As1 1212.13, S12 50, S11 200, Beta 45°, Alpha1 30°, L 100, H 250:
            ' 1000 − ((1714.2 − 50)·0.5774 − 288.7) = 327.9, times cos30 ≈ 284.0.
            Dim hc As Double = (1 / Math.Cos(A12) * (As1 * Math.Sin(A12) + S12a - S11) - ((As1 / Math.Sin(Beta) - L / 2 / Math.Tan(Beta)) * Math.Tan(Alpha1) - H / Math.Cos(Alpha1))) * Math.Cos(Alpha1)

            TextBoxLeftBeamHCut.Text = hc
          Else
            'Calculate cut for Left CornerBeam
            Dim L As Double = TextBoxLeftBeamB.Text
            Dim H As Double = TextBoxLeftBeamH.Text
            Dim Alpha1 As Double = m_CornerBeamLeftSlopeAngle
            Dim Beta As Double = m_CornerBeamLeftSBSAngle

            ' With the same numbers but no width term: 1000 − (1714.2·0.5774 − 288.7) ≈ 299.0,
            ' times cos30 ≈ 258.9. That is 25 less than the other branch, matching
            ' L/2/tan(Beta)·sin(Alpha1).
            Dim H22 As Double = (1 / Math.Cos(A12) * (ZB11 * Math.Sin(A12) + S12) - S11 / Math.Cos(A12) -
                          (ZB11 / Math.Sin(Beta) * Math.Tan(Alpha1) -
                           H / Math.Cos(Alpha1))) * Math.Cos(Alpha1)

            TextBoxLeftBeamHCut.Text = H22
          End If
        Else
          TextBoxLeftBeamHCut.Text = "0"
        End If
      End If

      'Set TextBoxRightBeamHCut
      If m_CornerBeamRightType = "Common" Then
        ' The right corner beam repeats the left rules with its own bottom Z, angles and sizes.
        TextBoxRightBeamHCut.Text = TextBoxRafterHCut.Text
      Else
        If m_GirderBeamZDefined And CheckField(TextBoxRafterHCut, False, True) And CheckField(TextBoxRafterH, False, True) And CheckField(TextBoxRightBeamH, False, True) And CheckField(TextBoxRightBeamB, False, True) Then
          Dim A12, S11, S12, Z11, Z12, ZB11 As Double
          Z11 = 0 'Ridge level
          Z12 = m_GirderBeamZ - m_CornerBeamRightBottomZ 'Dimension L
          A12 = m_RafterSlopeAngle
          S11 = TextBoxRafterH.Text
          S12 = TextBoxRafterHCut.Text
          ZB11 = ((Z12 - Z11 + (S11 - S12) / Math.Cos(A12)) / Math.Tan(A12))

          If RadioEndRightNotConnected.Checked Or m_CornerBeamRightType = "Valley" Then
            Dim L As Double = TextBoxRightBeamB.Text
            Dim H As Double = TextBoxRightBeamH.Text
            Dim Beta As Double = m_CornerBeamRightSBSAngle
            Dim Alpha1 As Double = m_CornerBeamRightSlopeAngle
            Dim As1 As Double = ZB11
            Dim S12a As Double = S12
            Dim hc As Double = (1 / Math.Cos(A12) * (As1 * Math.Sin(A12) + S12a - S11) - ((As1 / Math.Sin(Beta) - L / 2 / Math.Tan(Beta)) * Math.Tan(Alpha1) - H / Math.Cos(Alpha1))) * Math.Cos(Alpha1)

            TextBoxRightBeamHCut.Text = hc
          Else
            'Calculate cut for Right CornerBeam
            Dim L As Double = TextBoxRightBeamB.Text
            Dim H As Double = TextBoxRightBeamH.Text
            Dim Alpha1 As Double = m_CornerBeamRightSlopeAngle
            Dim Beta As Double = m_CornerBeamRightSBSAngle

            Dim H22 As Double = (1 / Math.Cos(A12) * (ZB11 * Math.Sin(A12) + S12) - S11 / Math.Cos(A12) -
                      (ZB11 / Math.Sin(Beta) * Math.Tan(Alpha1) -
                       H / Math.Cos(Alpha1))) * Math.Cos(Alpha1)

            TextBoxRightBeamHCut.Text = H22
          End If
        Else
          TextBoxRightBeamHCut.Text = "0"
        End If
      End If
      ' The computed cut texts are checked like user input.
      CheckField(TextBoxLeftBeamHCut, False, False)
      CheckField(TextBoxRightBeamHCut, False, False)
      'calculate and refresh seat cut results based on height cuts
      If CheckField(TextBoxRafterHCut, False, True) Then TextBoxRafterSeatCut.Text = CType(TextBoxRafterHCut.Text, Double) / Math.Sin(m_RafterSlopeAngle)
      ' A seat cut is the height cut divided by the sine of that member's slope: 50 at 30° gives
      ' 100. A seat cut is updated only when its height cut passes the check; otherwise the
      ' previous text stays.
      If CheckField(TextBoxLeftBeamHCut, False, True) Then TextBoxLeftBeamSeatCut.Text = CType(TextBoxLeftBeamHCut.Text, Double) / Math.Sin(m_CornerBeamLeftSlopeAngle)
      If CheckField(TextBoxRightBeamHCut, False, True) Then TextBoxRightBeamSeatCut.Text = CType(TextBoxRightBeamHCut.Text, Double) / Math.Sin(m_CornerBeamRightSlopeAngle)

      ' The seat cuts are checked whether or not they were updated in this pass.
      CheckField(TextBoxRafterSeatCut, False, False)
      CheckField(TextBoxLeftBeamSeatCut, False, False)
      CheckField(TextBoxRightBeamSeatCut, False, False)

    End Sub

    ''' <summary>
    ''' Leaving this distance box recomputes the limits, girder Z and all cuts.
    ''' </summary>
    Private Sub TextBoxDistanceVertRidge_Leave(sender As Object, e As EventArgs) Handles TextBoxDistanceVertRidge.Leave
      RefreshFields()
    End Sub

    ''' <summary>
    ''' Leaving the level distance box triggers the same full refresh.
    ''' </summary>
    Private Sub TextBoxDistanceVertLevel_Leave(sender As Object, e As EventArgs) Handles TextBoxDistanceVertLevel.Leave
      RefreshFields()
    End Sub

    ''' <summary>
    ''' Leaving the horizontal ridge distance box triggers the same full refresh.
    ''' </summary>
    Private Sub TextBoxDistanceHorRidge_Leave(sender As Object, e As EventArgs) Handles TextBoxDistanceHorRidge.Leave
      RefreshFields()
    End Sub

#End Region

End Class

End Namespace
