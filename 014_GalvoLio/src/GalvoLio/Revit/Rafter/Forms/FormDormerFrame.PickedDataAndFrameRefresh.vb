' Copies picked-element data from the shared Config store into the dormer frame form's controls,
' and recomputes the derived frame values (type, level, offset, length, height, girder offset,
' opening panel) from those picks and the checkbox choices. Picking code elsewhere writes
' "...Picked" keys, which say whether data exists, and "...PickedNow" keys, which mark a fresh
' pick; the Load methods apply one-time defaults for a fresh pick and then clear that flag.
' RefreshFrameTypes sets m_IsFront and m_IsMono, which RefreshFramePitches,
' RefreshFramePositionHeight and RefreshOpeningPanel read, so it must run before them. Offset,
' height and girder offset depend on the selected level and the current offset, so level should be
' refreshed before offset, and offset before height.
#Region "Imports"

Imports Tallenex.Mui.Forms
Imports GalvoLio.Revit.Rafter.FormDormerCommon
Imports GalvoLio.Utilities     'Joint
Imports Autodesk.Revit.DB   'BuiltInCategory
Imports Autodesk.Revit.DB.Structure
Imports GalvoLio.Repository    'RafterFamilies
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.Revit.Rafter
Imports GalvoLio.Revit.Rafter.FormDormerCommon.DormerFrameCommon
Imports Autodesk.Revit.UI
Imports Tallenex.Gui.Forms
Imports System.Collections.ObjectModel  'ReadOnlyCollection
#End Region

Namespace GalvoLio.Revit.Rafter.Forms

    Partial Friend Class FormDormerFrame
        Inherits MuiForm

#Region "GUI - Behaviour - Frame - Set Ridge - Pick"

        ''' <summary>
        ''' Load picked Beam data to GUI 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadFramePositionPickedBeams()

            If Config("FramePickBeamPosition1Picked") Then
                ButtonFramePickBeamPosition1.MuiVariant = Config("FramePickBeamPosition1Type")
                ToolTipMain.SetToolTip(ButtonFramePickBeamPosition1, Config("FramePickBeamPosition1Info"))
                TextBoxFrameLengthByPickBeam1.GuiValue = Config("FramePickBeamPosition1Length")
            Else
                ButtonFramePickBeamPosition1.MuiVariant = "Pick"
                ToolTipMain.SetToolTip(ButtonFramePickBeamPosition1, Nothing)
                TextBoxFrameLengthByPickBeam1.GuiValue = 0
            End If

            If Config("FramePickBeamPosition2Picked") Then
                ButtonFramePickBeamPosition2.MuiVariant = Config("FramePickBeamPosition2Type")
                ToolTipMain.SetToolTip(ButtonFramePickBeamPosition2, Config("FramePickBeamPosition2Info"))
                TextBoxFrameLengthByPickBeam2.GuiValue = Config("FramePickBeamPosition2Length")
            Else
                ButtonFramePickBeamPosition2.MuiVariant = "Pick"
                ToolTipMain.SetToolTip(ButtonFramePickBeamPosition2, Nothing)
                TextBoxFrameLengthByPickBeam2.GuiValue = 0
            End If

            ' Each "by beam" checkbox can only be used once its beam has been picked, so none of
            ' them can pull data from an empty slot.
            CheckBoxFramePositionByPickBeam1.Enabled = Config("FramePickBeamPosition1Picked")
            CheckBoxFrameLevelByPickBeam1.Enabled = Config("FramePickBeamPosition1Picked")
            CheckBoxFrameOffsetByPickBeam1.Enabled = Config("FramePickBeamPosition1Picked")
            CheckBoxFrameLengthByPickBeam1.Enabled = Config("FramePickBeamPosition1Picked")
            CheckBoxFrameHeightByPickBeam1.Enabled = Config("FramePickBeamPosition1Picked")
            ' The girder offset option also needs the picked element to be a girder; CBool
            ' converts the stored flag, and the non-short-circuit And still reads both keys.
            CheckBoxFrameGirderOffsetByPickBeam1.Enabled = (Config("FramePickBeamPosition1Picked") And CBool(Config("FramePickBeamPosition1IsGirder")))

            CheckBoxFramePositionByPickBeam2.Enabled = Config("FramePickBeamPosition2Picked")
            CheckBoxFrameLevelByPickBeam2.Enabled = Config("FramePickBeamPosition2Picked")
            CheckBoxFrameOffsetByPickBeam2.Enabled = Config("FramePickBeamPosition2Picked")
            CheckBoxFrameLengthByPickBeam2.Enabled = Config("FramePickBeamPosition2Picked")
            CheckBoxFrameHeightByPickBeam2.Enabled = Config("FramePickBeamPosition2Picked")
            CheckBoxFrameGirderOffsetByPickBeam2.Enabled = (Config("FramePickBeamPosition2Picked") And CBool(Config("FramePickBeamPosition2IsGirder")))

            ' Only the fresh-pick markers are cleared here; the Picked flags and stored values
            ' stay so later refreshes can keep reading them.
            If Config("FramePickBeamPosition1PickedNow") Then Config("FramePickBeamPosition1PickedNow") = False
            If Config("FramePickBeamPosition2PickedNow") Then Config("FramePickBeamPosition2PickedNow") = False

        End Sub

#End Region 'GUI - Behaviour - Position - Beam - Check

#Region "GUI - Behaviour - Openings - By pick"

        ''' <summary>
        ''' Load picked Beam data to GUI 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadOpeningPickedElement()

            If Config("OpeningPickElementPicked") Then
                TextBoxOpeningDistFromStartByPick.GuiValue = Config("OpeningPickElementDistFromStart")
                TextBoxOpeningWidthByPick.GuiValue = Config("OpeningPickElementWidth")
                LabelOpeningByPick.MuiVariant = Config("OpeningPickElementType")
                ToolTipMain.SetToolTip(LabelOpeningByPick, Config("OpeningPickElementInfo"))
            Else
                TextBoxOpeningDistFromStartByPick.GuiValue = 0
                TextBoxOpeningWidthByPick.GuiValue = 0
                LabelOpeningByPick.MuiVariant = "Window"
                ToolTipMain.SetToolTip(LabelOpeningByPick, Nothing)
            End If

            ' These defaults apply once per pick, so a user who later unticks the options is not
            ' overridden on the next load.
            If Config("OpeningPickElementPickedNow") Then

                ' Only "Window" and "Door" switch the radio buttons; any other stored type leaves
                ' the current opening type as it is.
                Select Case Config("OpeningPickElementType")
                    Case "Window" : RadioButtonOpeningTypeWindow.Checked = True
                    Case "Door" : RadioButtonOpeningTypeDoor.Checked = True
                End Select

                CheckBoxOpeningHeadHeightByPick.Checked = True
                CheckBoxOpeningSillHeightByPick.Checked = True
                CheckBoxOpeningDistFromStartByPick.Checked = True
                CheckBoxOpeningWidthByPick.Checked = True

                ' Clearing the flag makes the block above run once per pick.
                Config("OpeningPickElementPickedNow") = False
            End If

        End Sub

#End Region 'GUI - Behaviour - Openings - By pick

#Region "GUI - Behaviour - Frame - Set Ridge - Pick"

        ''' <summary>
        ''' Load picked Beam data to GUI 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadFramePickedSetRidge()

            'TOP
            If Config("FramePickSetRidgeTopPicked") Then
                ButtonFramePickSetRidgeTop.MuiVariant = "Rafter"
                ToolTipMain.SetToolTip(ButtonFramePickSetRidgeTop, Config("FramePickSetRidgeTopInfo"))
            Else
                ButtonFramePickSetRidgeTop.MuiVariant = "PickRafter"
                ToolTipMain.SetToolTip(ButtonFramePickSetRidgeTop, Nothing)
            End If

            'BOTTOM
            If Config("FramePickSetRidgeBottomPicked") Then
                ButtonFramePickSetRidgeBottom.MuiVariant = "Rafter"
                ToolTipMain.SetToolTip(ButtonFramePickSetRidgeBottom, Config("FramePickSetRidgeBottomInfo"))
            Else
                ButtonFramePickSetRidgeBottom.MuiVariant = "PickRafter"
                ToolTipMain.SetToolTip(ButtonFramePickSetRidgeBottom, Nothing)
            End If

            'Load Top
            If Config("FramePickSetRidgeTopPickedNow") Then
                CheckBoxSetRidgeTop.Checked = True
                TextBoxSetRidgeTopDist.GuiValue = Config("FramePickSetRidgeTopSetRidgeDist")
                TextBoxTopRafterB.GuiValue = Config("FramePickSetRidgeTopTopRafterB")
                TextBoxTopRafterH.GuiValue = Config("FramePickSetRidgeTopTopRafterH")
                TextBoxTopRidgeB.GuiValue = Config("FramePickSetRidgeTopRidgeB")
                TextBoxTopRidgeCenterOffset.GuiValue = Config("FramePickSetRidgeTopRidgeCenterOffset")
                Config("FramePickSetRidgeTopPickedNow") = False
            End If

            'Load Bottom
            If Config("FramePickSetRidgeBottomPickedNow") Then
                CheckBoxSetRidgeBottom.Checked = True
                TextBoxSetRidgeBottomDist.GuiValue = Config("FramePickSetRidgeBottomSetRidgeDist")

                Config("FramePickSetRidgeBottomPickedNow") = False
            End If

        End Sub

#End Region 'GUI - Behaviour - Frame - Set Ridge - Pick

#Region "GUI - Refresh"

        ''' <summary>
        ''' Sets available types of frames for ComboBox based on list of avaliable family names of frames.
        ''' The selection changed event will be called.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFrameTypes()

            'If there is no family loaded then the ComboBox with Frame Types will be left empty.

            If ComboBoxFrameFamily.Items.Count = 0 Then Return

            ComboBoxFrameType.Items.Clear()

            ' If the family selection fails GuiCheck, the type list stays empty and the front and
            ' mono flags are not recomputed.
            If ComboBoxFrameFamily.GuiCheck Then

                'Makes a list of avaliable types of frames
                For Each s As String In m_FrameTypes(CStr(ComboBoxFrameFamily.SelectedItem)).Keys
                    ComboBoxFrameType.Items.Add(s)
                Next

                'Sets pathway to Front Group Elements and Mono Group Elements
                'Sets group of elements that will be affected in creating frame
                m_IsFront = (ComboBoxFrameFamily.SelectedItem.ToString = m_FamilyFrontDouble.Name)
                m_IsMono = (ComboBoxFrameFamily.SelectedItem.ToString = m_FamilySideMono.Name)

            End If

            'Checks if there are any avaliable Frame Types and sets the ComboBox width to longest text
            If ComboBoxFrameType.Items.Count > 0 Then

                'Sets first Frame Type as active Frame Type
                If ComboBoxFrameType.SelectedIndex = -1 Then ComboBoxFrameType.SelectedIndex = 0

                'Sets the dropdown width to cover the longest item (especially for frames)
                GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxFrameType)

            End If

        End Sub

        ''' <summary>
        ''' Mono frames have only one pitch, so the right-hand pitch panel is hidden; m_IsMono must
        ''' already be set by RefreshFrameTypes.
        ''' </summary>
        Private Sub RefreshFramePitches()

            TableLayoutPanelFramePitchRight.Visible = Not m_IsMono

        End Sub

        ''' <summary>
        ''' Each orientation-by-pick option is usable only after its pitch has been picked.
        ''' </summary>
        Private Sub RefreshFramePitchesOrientation()

            CheckBoxFrameOrientationByPickPitchTopLeft.Enabled = Config("FramePickPitchTopLeftPicked")
            CheckBoxFrameOrientationByPickPitchBottomLeft.Enabled = Config("FramePickPitchBottomLeftPicked")

        End Sub

        ''' <summary>
        ''' Sets the content of PositionByBeam Type
        ''' </summary>
        ''' <remarks>Only refresh combobox. Does not select</remarks>
        Private Sub RefreshFramePositionCombo()

            ' Called before Config is ready; the early return keeps the indexer from running on
            ' Nothing.
            If Config Is Nothing Then Return
            ' The old index is kept because both item lists have the same three slots, so a choice
            ' such as "Center" (index 1) survives a switch between wall and beam wording.
            Dim selIndex = ComboBoxFramePositionByPickBeamY.SelectedIndex
            ComboBoxFramePositionByPickBeamY.Items.Clear()

            ' Wall wording is used when either slot holds a picked wall that is also used for
            ' position; otherwise the left/center/right wording applies.
            If (
                (Config("FramePickBeamPosition1Picked") AndAlso CheckBoxFramePositionByPickBeam1.Checked AndAlso Config("FramePickBeamPosition1Type") = "Wall") Or
                (Config("FramePickBeamPosition2Picked") AndAlso CheckBoxFramePositionByPickBeam2.Checked AndAlso Config("FramePickBeamPosition2Type") = "Wall")
            ) Then
                ComboBoxFramePositionByPickBeamY.Items.Add("Interior")
                ComboBoxFramePositionByPickBeamY.Items.Add("Center")
                ComboBoxFramePositionByPickBeamY.Items.Add("Exterior")
            Else
                ComboBoxFramePositionByPickBeamY.Items.Add("Left")
                ComboBoxFramePositionByPickBeamY.Items.Add("Center")
                ComboBoxFramePositionByPickBeamY.Items.Add("Right")
            End If

            ' With no earlier selection the middle entry, "Center", is the default.
            If selIndex = -1 Then selIndex = 1
            ComboBoxFramePositionByPickBeamY.SelectedIndex = selIndex

        End Sub

        ''' <summary>
        ''' Sets the active status for Position X
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFramePosition()

            'If CB Items = 0 then RefreshControls casues Null refrerence exception in ComboBoxFramePositionByBeamX
            If ComboBoxFramePositionByPickBeamX.Items.Count = 0 OrElse ComboBoxFramePositionByPickBeamY.Items.Count = 0 Then Return

            If CheckBoxFramePositionByPickBeam1.Checked Or CheckBoxFramePositionByPickBeam2.Checked Then
                ComboBoxFramePositionByPickBeamX.Enabled = True
                TextBoxFramePositionByPickBeamXFix.ReadOnly = False
                ComboBoxFramePositionByPickBeamY.Enabled = True
                TextBoxFramePositionByPickBeamYFix.ReadOnly = False
            Else
                ComboBoxFramePositionByPickBeamX.Enabled = False
                TextBoxFramePositionByPickBeamXFix.ReadOnly = True
                ComboBoxFramePositionByPickBeamY.Enabled = False
                TextBoxFramePositionByPickBeamYFix.ReadOnly = True
            End If

        End Sub

        ''' <summary>
        ''' Updates Position Level Combo based on Picked Beam and Manual option
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFramePositionLevel()

            If ComboBoxFrameLevel.Items.Count = 0 Then Return

            'Set the CB to Manual edit if preferences is set
            ComboBoxFrameLevel.Enabled = CheckBoxFrameLevelManual.Checked

            If CheckBoxFrameLevelByPickBeam1.Checked Then ComboBoxFrameLevel.SelectedItem = Config("FramePickBeamPosition1LevelTitle")

            If CheckBoxFrameLevelByPickBeam2.Checked Then ComboBoxFrameLevel.SelectedItem = Config("FramePickBeamPosition2LevelTitle")

        End Sub 'RefreshFramePositionLevel
        ''' <summary>
        ''' Updates Position Offset based on Picked Beam and Manual option
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFramePositionOffset()

            If ComboBoxFrameLevel.Items.Count = 0 Then Return

            'Set the CB to Manual edit if preferences is set
            TextBoxFrameOffset.ReadOnly = Not CheckBoxFrameOffsetManual.Checked

            ' The offset is the picked element's Z minus the selected level's project elevation,
            ' e.g. Z 3.5 on a level at 3.0 gives 0.5. m_levelList is looked up by the selected
            ' level's text, which is why an empty level list returns early.
            If CheckBoxFrameOffsetByPickBeam1.Checked Then TextBoxFrameOffset.GuiValue = Config("FramePickBeamPosition1Z") - m_levelList(CStr(ComboBoxFrameLevel.SelectedItem)).ProjectElevation

            ' As with the level, beam 2 overrides beam 1 when both are ticked.
            If CheckBoxFrameOffsetByPickBeam2.Checked Then TextBoxFrameOffset.GuiValue = Config("FramePickBeamPosition2Z") - m_levelList(CStr(ComboBoxFrameLevel.SelectedItem)).ProjectElevation

        End Sub 'RefreshFramePositionOffset

        ''' <summary>
        ''' Sets the content of PositionByBeam Type
        ''' </summary>
        ''' <remarks>Only refresh combobox. Does not select</remarks>
        Private Sub RefreshFramePositionLengthCombo()

            If Config Is Nothing Then Return
            ' The selection is kept across the rebuild; the five depth adjustments always take
            ' indices 0 to 4, and the two wall-width entries only exist as 5 and 6.
            Dim selIndex = ComboBoxFrameLengthByPickBeamFix.SelectedIndex
            ComboBoxFrameLengthByPickBeamFix.Items.Clear()

            ComboBoxFrameLengthByPickBeamFix.Items.Add("")
            ComboBoxFrameLengthByPickBeamFix.Items.Add("+ Frame 1xDepth")
            ComboBoxFrameLengthByPickBeamFix.Items.Add("- Frame 1xDepth")
            ComboBoxFrameLengthByPickBeamFix.Items.Add("+ Frame 2xDepth")
            ComboBoxFrameLengthByPickBeamFix.Items.Add("- Frame 2xDepth")

            ' Wall-width adjustments are offered only when a wall slot is both picked and used for
            ' length.
            If (
                (Config("FramePickBeamPosition1Picked") AndAlso CheckBoxFrameLengthByPickBeam1.Checked AndAlso Config("FramePickBeamPosition1Type") = "Wall") Or
                (Config("FramePickBeamPosition2Picked") AndAlso CheckBoxFrameLengthByPickBeam2.Checked AndAlso Config("FramePickBeamPosition2Type") = "Wall")
            ) Then
                ComboBoxFrameLengthByPickBeamFix.Items.Add("+ Wall Width")
                ComboBoxFrameLengthByPickBeamFix.Items.Add("- Wall Width")
            End If

            ' A saved index of 5 or 6 falls back to 0, the blank entry, once the wall entries are
            ' gone, and so does having no selection.
            If selIndex = -1 OrElse selIndex >= ComboBoxFrameLengthByPickBeamFix.Items.Count Then selIndex = 0
            ComboBoxFrameLengthByPickBeamFix.SelectedIndex = selIndex

        End Sub

        ''' <summary>
        ''' Sets the active status for Position Width
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFramePositionLength()

            If ComboBoxFrameLengthByPickBeamFix.Items.Count = 0 Then Return

            TextBoxFrameLength.ReadOnly = Not CheckBoxFrameLengthManual.Checked

            If CheckBoxFrameLengthByPickBeam1.Checked Or CheckBoxFrameLengthByPickBeam2.Checked Then
                ComboBoxFrameLengthByPickBeamFix.Enabled = True
                TextBoxFrameLengthByPickBeamFix.ReadOnly = False
            Else
                ComboBoxFrameLengthByPickBeamFix.Enabled = False
                TextBoxFrameLengthByPickBeamFix.ReadOnly = True
            End If

            'Refresh Frame Length Control

            If CheckBoxFrameLengthByPickBeam1.Checked Or CheckBoxFrameLengthByPickBeam2.Checked Then

                ' wb1 holds the picked length and wb2 the picked element's width; beam 2
                ' overwrites both when both boxes are ticked.
                Dim wb1, wb2, fix As Double
                wb1 = 0 : wb2 = 0 : fix = 0

                If CheckBoxFrameLengthByPickBeam1.Checked Then
                    wb1 = TextBoxFrameLengthByPickBeam1.GuiValue
                    wb2 = Config("FramePickBeamPosition1Width")
                End If
                If CheckBoxFrameLengthByPickBeam2.Checked Then
                    wb1 = TextBoxFrameLengthByPickBeam2.GuiValue
                    wb2 = Config("FramePickBeamPosition2Width")
                End If

                If TextBoxFrameLengthByPickBeamFix.GuiCheck Then
                    ' Indices match the combo built in RefreshFramePositionLengthCombo: 1 and 2
                    ' add or subtract one frame depth, 3 and 4 two depths, 5 and 6 the wall width.
                    Select Case ComboBoxFrameLengthByPickBeamFix.SelectedIndex
                        Case 0 : fix = 0
                        Case 1 : fix = TextBoxFrameDepthView.GuiValue
                        Case 2 : fix = -TextBoxFrameDepthView.GuiValue
                        Case 3 : fix = TextBoxFrameDepthView.GuiValue * 2
                        Case 4 : fix = -TextBoxFrameDepthView.GuiValue * 2
                        Case 5 : fix = wb2
                        Case 6 : fix = -wb2
                    End Select

                    ' Example: picked length 4.0, frame depth 0.2, index 3 and a fix value of 0.1
                    ' give 4.0 + 0.4 + 0.1 = 4.5.
                    TextBoxFrameLength.GuiValue = wb1 + fix + TextBoxFrameLengthByPickBeamFix.GuiValue
                Else
                    ' An invalid fix entry zeroes the length instead of keeping a stale value.
                    TextBoxFrameLength.GuiValue = 0
                End If

            End If

        End Sub 'RefreshFramePositionWidth

        ''' <summary>
        ''' Updates Position Height based on Picked Beam and Manual option
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFramePositionHeight()

            ' The combo check guards SelectedIndex below, and the level check guards the
            ' m_levelList lookup by the selected level.
            If ComboBoxFrameHeightByPickBeamType.Items.Count = 0 OrElse ComboBoxFrameLevel.Items.Count = 0 Then Return

            'Set the CB to Manual edit if preference is set
            TextBoxFrameHeight.ReadOnly = Not CheckBoxFrameHeightManual.Checked

            'Set the CB to Manual edit if some Beam is picked
            ComboBoxFrameHeightByPickBeamType.Enabled = Config("FramePickBeamPosition1Picked") Or Config("FramePickBeamPosition2Picked")
            ' Not binds tighter than And, so the fix box is read-only only when neither height
            ' checkbox is ticked.
            TextBoxFrameHeightByPickBeamFix.ReadOnly = Not CheckBoxFrameHeightByPickBeam1.Checked And Not CheckBoxFrameHeightByPickBeam2.Checked

            'Refresh Frame Height Control By Beam1
            If Config("FramePickBeamPosition1Picked") Then
                'Set BeamHeightDisplay for Beam1

                If TextBoxFrameOffset.GuiCheck Then

                    ' Index 0 measures to the element's top, adding the TopZFix correction only
                    ' for front frames whose framing type is not 2; otherwise it measures to the
                    ' bottom. The level elevation plus the current offset is subtracted. IIf
                    ' evaluates every argument, so all these Config keys are read whatever the
                    ' choice. Example: top 6.0, fix 0.1, elevation 3.0, offset 0.5 give 2.6.
                    TextBoxFrameHeightByPickBeam1.GuiValue =
                        IIf(ComboBoxFrameHeightByPickBeamType.SelectedIndex = 0,
                            Config("FramePickBeamPosition1TopZ") + IIf(m_IsFront And (Not TextBoxFramingType.GuiValue = 2), Config("FramePickBeamPosition1TopZFix"), 0),
                            Config("FramePickBeamPosition1BottomZ")) -
                            (m_levelList(CStr(ComboBoxFrameLevel.SelectedItem)).ProjectElevation + TextBoxFrameOffset.GuiValue)

                Else
                    ' Without a valid offset there is no base height, so the display is zeroed.
                    TextBoxFrameHeightByPickBeam1.GuiValue = 0
                End If

            Else
                TextBoxFrameHeightByPickBeam1.GuiValue = 0
            End If

            'Refresh Frame Height Control By Beam2
            If Config("FramePickBeamPosition2Picked") Then
                'Set BeamHeightDisplay for Beam2

                If TextBoxFrameOffset.GuiCheck Then

                    ' Same calculation as beam 1, using beam 2's stored Z values and correction.
                    TextBoxFrameHeightByPickBeam2.GuiValue =
                        IIf(ComboBoxFrameHeightByPickBeamType.SelectedIndex = 0,
                            Config("FramePickBeamPosition2TopZ") + IIf(m_IsFront And (Not TextBoxFramingType.GuiValue = 2), Config("FramePickBeamPosition2TopZFix"), 0),
                            Config("FramePickBeamPosition2BottomZ")) -
                            (m_levelList(CStr(ComboBoxFrameLevel.SelectedItem)).ProjectElevation + TextBoxFrameOffset.GuiValue)

                Else
                    TextBoxFrameHeightByPickBeam2.GuiValue = 0
                End If

            Else
                TextBoxFrameHeightByPickBeam2.GuiValue = 0
            End If

            'Refresh Frame Height
            If CheckBoxFrameHeightByPickBeam1.Checked Or CheckBoxFrameHeightByPickBeam2.Checked Then

                ' hb takes the ticked beam's displayed height; beam 2 wins if both are ticked.
                Dim hb As Double = 0

                If CheckBoxFrameHeightByPickBeam1.Checked Then hb = TextBoxFrameHeightByPickBeam1.GuiValue
                If CheckBoxFrameHeightByPickBeam2.Checked Then hb = TextBoxFrameHeightByPickBeam2.GuiValue

                ' The final height needs both a valid offset, since the beam heights are relative
                ' to it, and a valid fix value; otherwise it is zeroed.
                If TextBoxFrameOffset.GuiCheck And TextBoxFrameHeightByPickBeamFix.GuiCheck Then
                    TextBoxFrameHeight.GuiValue = hb + TextBoxFrameHeightByPickBeamFix.GuiValue
                Else
                    TextBoxFrameHeight.GuiValue = 0
                End If

            End If

        End Sub 'RefreshFramePositionHeight

        ''' <summary>
        ''' Updates Position Girder Offset based on Picked Beam and Manual option
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshFramePositionGirderOffset()

            ' Guards the Config reads below when the store is not yet available.
            If Config Is Nothing Then Return

            'Set the CB to Manual edit if no Beam is picked
            TextBoxFrameGirderOffset.ReadOnly = Not CheckBoxFrameGirderOffsetManual.Checked

            'Refresh Frame Girder Offset Control By Beam1
            If Config("FramePickBeamPosition1Picked") Then
                TextBoxFrameGirderOffsetByPickBeam1.GuiValue = Config("FramePickBeamPosition1GirderOffset")
            Else
                TextBoxFrameGirderOffsetByPickBeam1.GuiValue = 0
            End If

            'Refresh Frame Girder Offset Control By Beam2
            If Config("FramePickBeamPosition2Picked") Then
                TextBoxFrameGirderOffsetByPickBeam2.GuiValue = Config("FramePickBeamPosition2GirderOffset")
            Else
                TextBoxFrameGirderOffsetByPickBeam2.GuiValue = 0
            End If

            'Refresh Frame Girder Offset
            If CheckBoxFrameGirderOffsetByPickBeam1.Checked Or CheckBoxFrameGirderOffsetByPickBeam2.Checked Then

                ' The ticked beam's girder offset is used, beam 2 winning when both are ticked,
                ' with no fix added.
                Dim girderOffsetb As Double = 0

                If CheckBoxFrameGirderOffsetByPickBeam1.Checked Then girderOffsetb = TextBoxFrameGirderOffsetByPickBeam1.GuiValue
                If CheckBoxFrameGirderOffsetByPickBeam2.Checked Then girderOffsetb = TextBoxFrameGirderOffsetByPickBeam2.GuiValue

                ' The result is gated on the frame offset box being valid, not on a girder offset
                ' input.
                If TextBoxFrameOffset.GuiCheck Then
                    TextBoxFrameGirderOffset.GuiValue = girderOffsetb
                Else
                    TextBoxFrameGirderOffset.GuiValue = 0
                End If

            End If

        End Sub 'RefreshFramePositionGirderOffset

        ''' <summary>
        ''' Disable Opening Panel if not panel type
        ''' </summary>
        Private Sub RefreshOpeningPanel()

            ' Openings apply only to front frames, so all opening controls follow m_IsFront from
            ' RefreshFrameTypes.
            RadioButtonOpeningTypeNone.Enabled = m_IsFront
            RadioButtonOpeningTypeDoor.Enabled = m_IsFront
            RadioButtonOpeningTypeWindow.Enabled = m_IsFront
            ButtonOpeningPick.Enabled = m_IsFront

            ' Forcing "None" for other frames hides the parameter panels below, so no opening
            ' settings stay active.
            If Not m_IsFront Then RadioButtonOpeningTypeNone.Checked = True

            TableLayoutPanelOpeningParams.Visible = Not RadioButtonOpeningTypeNone.Checked
            ' The from-level and by-pick panels are mutually exclusive: which one shows depends on
            ' whether an opening element has been picked, and both stay hidden when the type is
            ' None.
            TableLayoutPanelOpeningFromLevel.Visible = (Not RadioButtonOpeningTypeNone.Checked) And (Not Config("OpeningPickElementPicked"))
            TableLayoutPanelOpeningByPick.Visible = (Not RadioButtonOpeningTypeNone.Checked) And (Config("OpeningPickElementPicked"))

        End Sub 'RefreshOpeningPanel

#End Region 'GUI - Refresh

    End Class 'FormDormerFrame

End Namespace
