' Validates and stores the girder dialog's inputs, recomputes the rafter cut height and the
' allowed Z range, and keeps the four girder distance fields consistent with one another.
' ButtonOK_Click calls CalculateLimits and RefreshFields first, then checks the text boxes and
' copies them into the form's m_ fields before closing with OK. CalculateLimits writes the cut
' height into TextBoxRafterHCut, then reads it back to set m_LimitMinZ, m_LimitMaxZ and
' m_LimitsZDefined. RefreshGirderZ rewrites every distance box except the one whose radio button
' is checked, working from m_GirderBeamZ, the ridge, the selected level and the wall. The distance
' radio handlers refresh the fields and the preview image.
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormGirder
    Inherits Tallenex.Mui.Forms.MuiForm

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim l_ErrorInCalculations As Boolean
        Dim l_Answer As Windows.Forms.DialogResult

        ' Limits and fields are recomputed before any check, so the checks below see the current
        ' cut height rather than a stale one.
        CalculateLimits()
        RefreshFields()
        If Not CheckField(TextBoxB, True, False) OrElse Not CheckField(TextBoxH, True, False) Then
            Exit Sub
        End If

        ' Rafter sizes are read only when the user chose to modify them; otherwise m_RafterB and
        ' m_RafterH keep their previous values. Values stored here stay stored even if a later
        ' check exits and the dialog remains open.
        If RadioButtonRafterModify.Checked Then
            If Not CheckField(TextBoxRafterB, True, False) OrElse
               Not CheckField(TextBoxRafterH, True, False) Then
                Exit Sub
            End If
            m_RafterB = CDbl(TextBoxRafterB.Text)
            m_RafterH = CDbl(TextBoxRafterH.Text)
        End If
        If RadioButtonLeftBeamModify.Checked Then
            If Not CheckField(TextBoxLeftBeamB, True, False) OrElse
               Not CheckField(TextBoxLeftBeamH, True, False) Then
                Exit Sub
            End If
            m_CornerBeamLeftB = CDbl(TextBoxLeftBeamB.Text)
            m_CornerBeamLeftH = CDbl(TextBoxLeftBeamH.Text)
        End If
        If RadioButtonRightBeamModify.Checked Then
            If Not CheckField(TextBoxRightBeamB, True, False) OrElse
               Not CheckField(TextBoxRightBeamH, True, False) Then
                Exit Sub
            End If
            m_CornerBeamRightB = CDbl(TextBoxRightBeamB.Text)
            m_CornerBeamRightH = CDbl(TextBoxRightBeamH.Text)
        End If
        ' A failing cut height does not stop the save outright: it only sets a flag so that the
        ' user can choose to accept the calculated values.
        l_ErrorInCalculations = False
        If Not CheckField(TextBoxRafterHCut, False, False) Then l_ErrorInCalculations = True
        If Not CheckField(TextBoxLeftBeamHCut, False, False) Then l_ErrorInCalculations = True
        If Not CheckField(TextBoxRightBeamHCut, False, False) Then l_ErrorInCalculations = True
        If l_ErrorInCalculations Then
            l_Answer = MuiMessageBox.ShowQuestion("Question_ErrorInCalculationsContinue", "There are errors in calculations. Do you want to continue?", Nothing, Nothing, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Nothing, False)
            ' Both No and Cancel return here and leave the dialog open with nothing further
            ' stored.
            If l_Answer <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' These values are converted even when the user accepted errors. CDbl throws
        ' InvalidCastException on text that is not a number.
        m_RafterHCut = CDbl(TextBoxRafterHCut.Text)
        m_CornerBeamLeftHCut = CDbl(TextBoxLeftBeamHCut.Text)
        m_CornerBeamRightHCut = CDbl(TextBoxRightBeamHCut.Text)

        m_GirderBeamB = CDbl(TextBoxB.Text)
        m_GirderBeamH = CDbl(TextBoxH.Text)
        ' Each pair of radio buttons is stored as a single Boolean, so False means the other
        ' option of the pair was chosen.
        m_TopCutBySlope = RadioButtonTopCutBySlope.Checked
        m_RotateBySlope = RadioButtonRotateBySlope.Checked
        m_GirderEndLeftConnected = RadioEndLeftConnected.Checked
        m_GirderEndRightConnected = RadioEndRightConnected.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' All four distance radio handlers share this body, because RefreshGirderZ rewrites only the
    ''' distance boxes whose radio button is unchecked.
    ''' </summary>
    Private Sub RadioButtonDistanceVertRidge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDistanceVertRidge.Click
        RefreshFields()
        RefreshPreview()
    End Sub

    Private Sub RadioButtonDistanceVertLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDistanceVertLevel.Click
        RefreshFields()
        RefreshPreview()
    End Sub

    Private Sub RadioButtonDistanceHorWall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDistanceHorWallOrBeam.Click
        RefreshFields()
        RefreshPreview()
    End Sub

    Private Sub RadioButtonDistanceHorRidge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDistanceHorRidge.Click
        RefreshFields()
        RefreshPreview()
    End Sub

    ''' <summary>
    ''' Image indexes 0 to 3 follow the four distance options. If none is checked, the previous
    ''' image stays. The checks run in sequence, so the last checked button wins.
    ''' </summary>
    Private Sub RefreshPreview()
        If RadioButtonDistanceVertRidge.Checked Then
            PictureBoxMeasure.Image = ImageListMeasures.Images.Item(0)
        End If
        If RadioButtonDistanceVertLevel.Checked Then
            PictureBoxMeasure.Image = ImageListMeasures.Images.Item(1)
        End If
        If RadioButtonDistanceHorRidge.Checked Then
            PictureBoxMeasure.Image = ImageListMeasures.Images.Item(2)
        End If
        If RadioButtonDistanceHorWallOrBeam.Checked Then
            PictureBoxMeasure.Image = ImageListMeasures.Images.Item(3)
        End If
    End Sub

    Private Sub CalculateLimits()
        'Limiti sull'altezza del colmo:
        '          beam
        '  +-------------+  -  +
        '    \             \     \
        '     \             +    |
        '      \               h |
        '       +        +        +
        '        \       |
        '         +------+        +   limitMin
        '            o       rafter
        '          girder        +   limitMax
        '                       Z=0

        Dim l_RafterH As Double
        Dim l_SourceH As Double
        Dim l_GirderBeamB As Double
        Dim l_SourceGirderHAfterCut As Double
        Dim l_DistanceHorWall As Double
        Dim l_GirderZWall As Double

        Dim l_SBSAlpha As Double
        Dim l_SlopeAlpha As Double
        Dim l_SBSOtherSourceH As Double
        Dim l_SBSOtherSourceSlopeAngle As Double
        Dim l_SBSOtherSourcebeta As Double
        Dim l_SBSAlphaRafter As Double
        Dim l_SBSSourceAlpha As Double
        Dim l_SourceZ As Double

        Dim l_SBSAlphareferimento As Double
        Dim l_H1PI_sourceGirder As Double
        Dim l_H1PI_SourceOther As Double
        Dim l_Delta As Double
        Dim l_DeltaOffsetBevel As Double

        Dim l_LeftMinZ As Double
        Dim l_LeftMaxZ As Double
        Dim l_RightMinZ As Double
        Dim l_RightMaxZ As Double

        ' When the user is modifying the rafter but the height field fails its check, l_RafterH
        ' stays 0. The cut is then not recomputed and the limits are cleared.
        l_RafterH = 0
        If Not RadioButtonRafterModify.Checked Then
            l_RafterH = m_RafterH
        ElseIf CheckField(TextBoxRafterH, False, True) Then
            l_RafterH = CDbl(TextBoxRafterH.Text)
        End If

        'verifica che sia possibile
        If m_SourceGirderDefined Then
            ' A height at or below 0.001 is treated as missing.
            If l_RafterH > 0.001 Then
                ' Starts from the current cut text (0 if invalid). If neither branch below
                ' computes a value, the box is rewritten with the same number.
                l_SourceGirderHAfterCut = 0
                If CheckField(TextBoxRafterHCut, False, True) Then
                    l_SourceGirderHAfterCut = CDbl(TextBoxRafterHCut.Text)
                End If
                ' The wall branch takes precedence: the corner-beam calculation runs only when no
                ' wall is defined.
                If m_WallDefined Then
                    If CheckField(TextBoxDistanceHorWallOrBeam, False, True) And CheckField(TextBoxB, False, True) Then
                        l_DistanceHorWall = CDbl(TextBoxDistanceHorWallOrBeam.Text)
                        ' Example: m_WallZ=3, distance 1.2, slope 45° (tan 1),
                        ' m_SourceGirderZ−m_SourceGirderOffset=4 gives 3+1.2−4=0.2.
                        l_GirderZWall = m_WallZ + l_DistanceHorWall * Math.Tan(m_RafterSlopeAngle) - (m_SourceGirderZ - m_SourceGirderOffset)
                        ' Continuing: with rafter H 0.3 and B 0.2, (0.2/1 − 0.1)·sin45°≈0.0707, so
                        ' l_SourceH≈0.2293. If the wall fields fail their checks, the cut keeps
                        ' the text value.
                        l_SourceH = l_RafterH - (l_GirderZWall / Math.Tan(m_RafterSlopeAngle) - CDbl(TextBoxB.Text) / 2) * Math.Sin(m_RafterSlopeAngle)

                        l_SourceGirderHAfterCut = l_SourceH
                    End If
                ElseIf m_SourceGirderIntersect Then

                    ' The left and right branches are identical apart from which corner beam's
                    ' fields they read.
                    If m_SourceGirderIntersectionLeft Then
                        l_H1PI_sourceGirder = 0
                        If RadioButtonLeftBeamModify.Checked Then
                            If CheckField(TextBoxLeftBeamH, False, True) Then
                                l_H1PI_sourceGirder = CDbl(TextBoxLeftBeamH.Text)
                            End If
                        Else
                            l_H1PI_sourceGirder = m_CornerBeamLeftH
                        End If
                        ' If the corner beam height is missing or at most 0.001, the cut is not
                        ' recalculated.
                        If l_H1PI_sourceGirder > 0.001 Then
                            l_SBSSourceAlpha = l_H1PI_sourceGirder
                            l_SBSAlpha = m_CornerBeamLeftSlopeAngle
                            l_SBSOtherSourceH = m_CornerBeamLeftOtherSBSH
                            l_SourceH = l_RafterH
                            l_SBSOtherSourceSlopeAngle = m_CornerBeamLeftOtherSBSSlopeAngle
                            l_SBSOtherSourcebeta = m_CornerBeamLeftOtherSBSAngle
                            l_SlopeAlpha = m_RafterSlopeAngle
                            l_SBSAlphaRafter = m_CornerBeamLeftSBSAngle
                            ' Heights are measured from the bottom of the chosen corner beam.
                            l_SourceZ = m_SourceGirderZ - m_SourceGirderOffset - m_CornerBeamLeftBottomZ

                            'Calcolo teorico pieno Boolean
                            l_SBSAlphareferimento = l_SBSOtherSourceH - (m_SourceGirderOffset / Math.Tan(l_SBSOtherSourceSlopeAngle) - m_SourceGirderB / 2) * Math.Sin(l_SBSOtherSourceSlopeAngle)
                            ' Same pattern as the wall case: the height is reduced by the
                            ' horizontal offset projected through the slope. A slope of zero makes
                            ' Tan zero, and Double division then yields Infinity or NaN instead of
                            ' an exception.
                            l_H1PI_SourceOther = (l_SourceZ + (l_SBSOtherSourceH - l_SBSAlphareferimento) / Math.Cos(l_SBSOtherSourceSlopeAngle)) / Math.Tan(l_SBSOtherSourceSlopeAngle)

                            l_DeltaOffsetBevel =
                                (1 / Math.Cos(l_SBSOtherSourceSlopeAngle) *
                                (l_H1PI_SourceOther * Math.Sin(l_SBSOtherSourceSlopeAngle) + l_SBSAlphareferimento) -
                                l_SBSOtherSourceH / Math.Cos(l_SBSOtherSourceSlopeAngle) -
                                (l_H1PI_SourceOther / Math.Sin(l_SBSOtherSourcebeta) * Math.Tan(l_SBSAlpha) - l_SBSSourceAlpha / Math.Cos(l_SBSAlpha))) *
                                Math.Cos(l_SBSAlpha)

                            ' Substituting l_Delta into the next expression cancels the
                            ' l_DeltaOffsetBevel and l_SBSSourceAlpha terms, leaving
                            ' −l_H1PI_SourceOther/(cos α·sin β).
                            l_Delta = l_H1PI_SourceOther / Math.Cos(l_SBSAlpha) / Math.Sin(l_SBSOtherSourcebeta) +
                                      l_DeltaOffsetBevel * Math.Tan(l_SBSAlpha) - l_SBSSourceAlpha * Math.Tan(l_SBSAlpha)

                            ' Expanded, the result is l_SourceH + l_SourceZ·cos(slope) −
                            ' l_H1PI_SourceOther·sin(l_SBSAlphaRafter)·sin(slope)/sin(l_SBSOtherSourcebeta),
                            ' up to rounding.
                            l_SourceGirderHAfterCut =
                                ((l_DeltaOffsetBevel * Math.Tan(l_SBSAlpha) - l_SBSSourceAlpha * Math.Tan(l_SBSAlpha) - l_Delta) * Math.Sin(l_SBSAlphaRafter) * Math.Cos(l_SBSAlpha) * Math.Tan(l_SlopeAlpha) + l_SourceZ + l_SourceH / Math.Cos(l_SlopeAlpha)) * Math.Cos(l_SlopeAlpha)

                        End If
                    Else
                        l_H1PI_sourceGirder = 0
                        If RadioButtonRightBeamModify.Checked Then
                            If CheckField(TextBoxRightBeamH, False, True) Then
                                l_H1PI_sourceGirder = CDbl(TextBoxRightBeamH.Text)
                            End If
                        Else
                            l_H1PI_sourceGirder = m_CornerBeamRightH
                        End If
                        If l_H1PI_sourceGirder > 0.001 Then
                            l_SBSSourceAlpha = l_H1PI_sourceGirder
                            l_SBSAlpha = m_CornerBeamRightSlopeAngle
                            l_SourceH = l_RafterH
                            l_SBSOtherSourceH = m_CornerBeamRightOtherSBSH
                            l_SlopeAlpha = m_RafterSlopeAngle
                            l_SBSAlphaRafter = m_CornerBeamRightSBSAngle
                            l_SBSOtherSourceSlopeAngle = m_CornerBeamRightOtherSBSSlopeAngle
                            l_SBSOtherSourcebeta = m_CornerBeamRightOtherSBSAngle
                            l_SourceZ = m_SourceGirderZ - m_SourceGirderOffset - m_CornerBeamRightBottomZ

                            'Calcolo teorico pieno Boolean
                            l_SBSAlphareferimento = l_SBSOtherSourceH - (m_SourceGirderOffset / Math.Tan(l_SBSOtherSourceSlopeAngle) - m_SourceGirderB / 2) * Math.Sin(l_SBSOtherSourceSlopeAngle)
                            l_H1PI_SourceOther = (l_SourceZ + (l_SBSOtherSourceH - l_SBSAlphareferimento) / Math.Cos(l_SBSOtherSourceSlopeAngle)) / Math.Tan(l_SBSOtherSourceSlopeAngle)

                            l_DeltaOffsetBevel =
                                (1 / Math.Cos(l_SBSOtherSourceSlopeAngle) *
                                (l_H1PI_SourceOther * Math.Sin(l_SBSOtherSourceSlopeAngle) + l_SBSAlphareferimento) -
                                l_SBSOtherSourceH / Math.Cos(l_SBSOtherSourceSlopeAngle) -
                                (l_H1PI_SourceOther / Math.Sin(l_SBSOtherSourcebeta) * Math.Tan(l_SBSAlpha) - l_SBSSourceAlpha / Math.Cos(l_SBSAlpha))) *
                                Math.Cos(l_SBSAlpha)

                            l_Delta = l_H1PI_SourceOther / Math.Cos(l_SBSAlpha) / Math.Sin(l_SBSOtherSourcebeta) +
                                      l_DeltaOffsetBevel * Math.Tan(l_SBSAlpha) - l_SBSSourceAlpha * Math.Tan(l_SBSAlpha)

                            l_SourceGirderHAfterCut =
                                ((l_DeltaOffsetBevel * Math.Tan(l_SBSAlpha) - l_SBSSourceAlpha * Math.Tan(l_SBSAlpha) - l_Delta) * Math.Sin(l_SBSAlphaRafter) * Math.Cos(l_SBSAlpha) * Math.Tan(l_SlopeAlpha) + l_SourceZ + l_SourceH / Math.Cos(l_SlopeAlpha)) * Math.Cos(l_SlopeAlpha)

                        End If
                    End If
                End If

                ' CStr formats the number with the current culture, and the text is parsed back
                ' later by CDbl.
                TextBoxRafterHCut.Text = CStr(l_SourceGirderHAfterCut)
            End If
            ' Re-checks the field so its state reflects the value just written, including when no
            ' recalculation happened.
            CheckField(TextBoxRafterHCut, False, False)
        End If

        ' And rather than AndAlso is used, so all three checks run even when an earlier one fails.
        If l_RafterH > 0.001 And CheckField(TextBoxB, False, True) And CheckField(TextBoxRafterHCut, False, True) Then
            l_GirderBeamB = CDbl(TextBoxB.Text)
            ' The limits use the cut as it stands in the box, whether computed above or typed by
            ' the user.
            l_SourceH = CDbl(TextBoxRafterHCut.Text)

            ' Analizzo il lato sinistro
            Tallenex.Revit.Libs.MyRafterFunc.GetZBoundsBackOfBeamForGirder(l_LeftMinZ, l_LeftMaxZ, m_CornerBeamLeftBottomZ, m_CornerBeamLeftTopZ, l_GirderBeamB, m_CornerBeamLeftSlopeAngle, m_CornerBeamLeft_B_Start, m_CornerBeamLeft_B_Left_Start,
                                                                     m_CornerBeamLeft_B_Right_Start, m_CornerBeamLeft_B_End, m_CornerBeamLeft_B_Left_End, m_CornerBeamLeft_B_Right_End, l_SourceH, l_RafterH, m_RafterSlopeAngle)

            ' Analizzo il lato destro
            Tallenex.Revit.Libs.MyRafterFunc.GetZBoundsBackOfBeamForGirder(l_RightMinZ, l_RightMaxZ, m_CornerBeamRightBottomZ, m_CornerBeamRightTopZ, l_GirderBeamB, m_CornerBeamRightSlopeAngle, m_CornerBeamRight_B_Start, m_CornerBeamRight_B_Left_Start,
                                                                     m_CornerBeamRight_B_Right_Start, m_CornerBeamRight_B_End, m_CornerBeamRight_B_Left_End, m_CornerBeamRight_B_Right_End, l_SourceH, l_RafterH, m_RafterSlopeAngle)

            ' The allowed range is the overlap of the two sides. Example: left [1,5] and right
            ' [2,4] give [2,4]. If the sides do not overlap, min exceeds max but the limits are
            ' still flagged as defined.
            m_LimitMinZ = Math.Max(l_LeftMinZ, l_RightMinZ)
            m_LimitMaxZ = Math.Min(l_LeftMaxZ, l_RightMaxZ)
            m_LimitsZDefined = True
        Else
            ' When inputs are incomplete, the limits are cleared and flagged undefined, so they
            ' can be told apart from a real range.
            m_LimitMinZ = 0.0
            m_LimitMaxZ = 0.0
            m_LimitsZDefined = False
        End If

    End Sub ' CalculateLimits

    Private Sub RefreshGirderZ()
        Dim l_GirderBeamZAtLevel As Double
        Dim l_Counter As Integer
        Dim l_Item As KeyValuePair(Of Double, Level)

        ' With no level selected the level elevation is 0, so the vertical level distance is
        ' measured from Z=0.
        l_GirderBeamZAtLevel = 0
        If ComboBoxLevels.SelectedIndex >= 0 Then
            l_Counter = 0
            ' The list is walked up to the selected index, so its enumeration order must match the
            ' order of the combo items. The elevation is converted from feet and rounded to the
            ' length precision.
            For Each l_Item In m_LevelList
                If l_Counter = ComboBoxLevels.SelectedIndex Then
                    l_GirderBeamZAtLevel = Math.Round(GuiUnits.FeetToUserUnits(l_Item.Value.ProjectElevation, MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
                End If
                l_Counter += 1
            Next l_Item
        End If

        ' Only unchecked options are recomputed; the checked one holds the user's input and drives
        ' m_GirderBeamZ.
        If Not RadioButtonDistanceVertRidge.Checked Then
            If m_GirderBeamZDefined Then
                ' The vertical ridge distance is the plain difference between the ridge and the
                ' girder Z.
                TextBoxDistanceVertRidge.Text = CStr(Math.Round(m_RidgeZ - m_GirderBeamZ, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)))
            Else
                TextBoxDistanceVertRidge.Text = CStr(0)
            End If
            CheckField(TextBoxDistanceVertRidge, False, True)
        End If
        If Not RadioButtonDistanceVertLevel.Checked Then
            If m_GirderBeamZDefined And CheckField(TextBoxH, False, True) Then
                ' When the girder is rotated by the slope, its height is projected by cos(slope).
                ' Example: Z 5, level 2, H 0.3, 60° gives 5−2−0.15=2.85. TextBoxH.Text is
                ' converted implicitly to Double.
                TextBoxDistanceVertLevel.Text = CStr(Math.Round(m_GirderBeamZ - l_GirderBeamZAtLevel - (TextBoxH.Text * IIf(RadioButtonRotateBySlope.Checked, Math.Cos(m_RafterSlopeAngle), 1)), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)))
            Else
                TextBoxDistanceVertLevel.Text = CStr(0)
            End If
            CheckField(TextBoxDistanceVertLevel, False, True)
        End If
        If Not RadioButtonDistanceHorRidge.Checked Then
            If m_GirderBeamZDefined And CheckField(TextBoxRafterH, False, True) And CheckField(TextBoxRafterHCut, False, True) And CheckField(TextBoxB, False, True) Then

                ' Example: ridge−girder 2 at 45° gives 2, minus (0.3−0.2)/0.7071≈0.1414 plus
                ' B/2=0.1 with neither slope option checked, which gives ≈1.7586. When top cut or
                ' rotation by slope is checked, the B/2 terms cancel.
                TextBoxDistanceHorRidge.Text = CStr(Math.Round(
                                                       ((m_RidgeZ - m_GirderBeamZ) / Math.Tan(m_RafterSlopeAngle) -
                                                       ((CDbl(TextBoxRafterH.Text) - CDbl(TextBoxRafterHCut.Text)) / Math.Sin(m_RafterSlopeAngle) +
                                                             CDbl(TextBoxB.Text) / 2 -
                                                                   IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, CDbl(TextBoxB.Text) / 2, 0))
                                                             ), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)))
            Else
                ' Any missing input shows 0 rather than leaving a stale distance.
                TextBoxDistanceHorRidge.Text = CStr(0)
            End If
            CheckField(TextBoxDistanceHorRidge, False, True)
        End If
        If Not RadioButtonDistanceHorWallOrBeam.Checked Then
            If m_GirderBeamZDefined And m_WallDefined And CheckField(TextBoxRafterH, False, True) And CheckField(TextBoxRafterHCut, False, True) And CheckField(TextBoxB, False, True) Then
                ' Same formula as the ridge distance but measured from m_WallZ and negated. It
                ' requires a defined wall; otherwise the box shows 0.
                TextBoxDistanceHorWallOrBeam.Text =
                    CStr(-Math.Round(
                        ((m_WallZ - m_GirderBeamZ) / Math.Tan(m_RafterSlopeAngle) -
                        ((CDbl(TextBoxRafterH.Text) - CDbl(TextBoxRafterHCut.Text)) / Math.Sin(m_RafterSlopeAngle) +
                         CDbl(TextBoxB.Text) / 2 -
                          IIf(RadioButtonTopCutBySlope.Checked Or RadioButtonRotateBySlope.Checked, CDbl(TextBoxB.Text) / 2, 0))
                        ), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)))
            Else
                TextBoxDistanceHorWallOrBeam.Text = CStr(0)
            End If
            CheckField(TextBoxDistanceHorWallOrBeam, False, True)
        End If
    End Sub

End Class
End Namespace
