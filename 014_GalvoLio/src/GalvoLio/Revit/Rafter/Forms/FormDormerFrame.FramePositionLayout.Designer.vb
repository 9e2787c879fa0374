Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        'ButtonFramePickPitchBottomLeft
        '
        Me.ButtonFramePickPitchBottomLeft.UseVisualStyleBackColor = True
        '
        'CheckBoxFrameOrientationByPickPitchBottomLeft
        '
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.AutoSize = True
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.Location = New System.Drawing.Point(122, 62)
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.Name = "CheckBoxFrameOrientationByPickPitchBottomLeft"
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.TabIndex = 61
        Me.CheckBoxFrameOrientationByPickPitchBottomLeft.UseVisualStyleBackColor = True
        '
        'TextBoxFramePitchBottomLeft
        '
        Me.TextBoxFramePitchBottomLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxFramePitchBottomLeft.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFramePitchBottomLeft.GuiHardMetricMax = 89.0R
        Me.TextBoxFramePitchBottomLeft.GuiHardMetricMin = 0R
        Me.TextBoxFramePitchBottomLeft.GuiUnitType = Global.Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxFramePitchBottomLeft.GuiValue = 0.2154608961587R
        Me.TextBoxFramePitchBottomLeft.Location = New System.Drawing.Point(52, 59)
        Me.TextBoxFramePitchBottomLeft.Name = "TextBoxFramePitchBottomLeft"
        Me.TextBoxFramePitchBottomLeft.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxFramePitchBottomLeft.TabIndex = 8
        Me.TextBoxFramePitchBottomLeft.Text = "12,345"
        Me.TextBoxFramePitchBottomLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelFramePitchBottom
        '
        Me.LabelFramePitchBottom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFramePitchBottom.AutoSize = True
        Me.LabelFramePitchBottom.Location = New System.Drawing.Point(4, 62)
        Me.LabelFramePitchBottom.Name = "LabelFramePitchBottom"
        Me.LabelFramePitchBottom.Size = New System.Drawing.Size(40, 13)
        Me.LabelFramePitchBottom.TabIndex = 3
        Me.LabelFramePitchBottom.Text = "Bottom"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel11.SetColumnSpan(Me.TableLayoutPanel10, 2)
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxFrameDepthView, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Panel1, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelFrameJustification, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.ComboBoxFrameJustification, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelFrameDepthView, 0, 1)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 315)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(229, 53)
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'TextBoxFrameDepthView
        '
        Me.TextBoxFrameDepthView.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxFrameDepthView.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxFrameDepthView.GuiHardMetricMax = 10000.0R
        Me.TextBoxFrameDepthView.GuiHardMetricMin = 1.0R
        Me.TextBoxFrameDepthView.GuiImperialMin = 1.0R
        Me.TextBoxFrameDepthView.GuiMetricMin = 3.0R
        Me.TextBoxFrameDepthView.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameDepthView.GuiValue = 10.279166666666667R
        Me.TextBoxFrameDepthView.Location = New System.Drawing.Point(100, 30)
        Me.TextBoxFrameDepthView.Name = "TextBoxFrameDepthView"
        Me.TextBoxFrameDepthView.ReadOnly = True
        Me.TextBoxFrameDepthView.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxFrameDepthView.TabIndex = 6
        Me.TextBoxFrameDepthView.Text = "123,350"
        Me.TextBoxFrameDepthView.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightCoral
        Me.Panel1.Controls.Add(Me.TextBoxFramePositionByPickBeamYFix)
        Me.Panel1.Controls.Add(Me.TextBoxFramePositionByPickBeamXFix)
        Me.Panel1.Controls.Add(Me.TextBoxFrameLengthByPickBeamFix)
        Me.Panel1.Controls.Add(Me.TextBoxFrameHeightByPickBeamFix)
        Me.Panel1.Location = New System.Drawing.Point(206, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(20, 17)
        Me.Panel1.TabIndex = 60
        Me.Panel1.Visible = False
        '
        'TextBoxFramePositionByPickBeamYFix
        '
        Me.TextBoxFramePositionByPickBeamYFix.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFramePositionByPickBeamYFix.GuiDifference = True
        Me.TextBoxFramePositionByPickBeamYFix.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFramePositionByPickBeamYFix.GuiValue = 0R
        Me.TextBoxFramePositionByPickBeamYFix.Location = New System.Drawing.Point(3, 47)
        Me.TextBoxFramePositionByPickBeamYFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.TextBoxFramePositionByPickBeamYFix.Name = "TextBoxFramePositionByPickBeamYFix"
        Me.TextBoxFramePositionByPickBeamYFix.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFramePositionByPickBeamYFix.TabIndex = 68
        Me.TextBoxFramePositionByPickBeamYFix.Text = "+0,000"
        Me.TextBoxFramePositionByPickBeamYFix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxFramePositionByPickBeamXFix
        '
        Me.TextBoxFramePositionByPickBeamXFix.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFramePositionByPickBeamXFix.GuiDifference = True
        Me.TextBoxFramePositionByPickBeamXFix.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFramePositionByPickBeamXFix.GuiValue = 0R
        Me.TextBoxFramePositionByPickBeamXFix.Location = New System.Drawing.Point(3, 24)
        Me.TextBoxFramePositionByPickBeamXFix.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.TextBoxFramePositionByPickBeamXFix.Name = "TextBoxFramePositionByPickBeamXFix"
        Me.TextBoxFramePositionByPickBeamXFix.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFramePositionByPickBeamXFix.TabIndex = 67
        Me.TextBoxFramePositionByPickBeamXFix.Text = "+0,000"
        Me.TextBoxFramePositionByPickBeamXFix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxFrameLengthByPickBeamFix
        '
        Me.TextBoxFrameLengthByPickBeamFix.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameLengthByPickBeamFix.GuiDifference = True
        Me.TextBoxFrameLengthByPickBeamFix.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameLengthByPickBeamFix.GuiValue = 0R
        Me.TextBoxFrameLengthByPickBeamFix.Location = New System.Drawing.Point(3, 73)
        Me.TextBoxFrameLengthByPickBeamFix.Name = "TextBoxFrameLengthByPickBeamFix"
        Me.TextBoxFrameLengthByPickBeamFix.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameLengthByPickBeamFix.TabIndex = 69
        Me.TextBoxFrameLengthByPickBeamFix.Text = "+0,000"
        Me.TextBoxFrameLengthByPickBeamFix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxFrameHeightByPickBeamFix
        '
        Me.TextBoxFrameHeightByPickBeamFix.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameHeightByPickBeamFix.GuiDifference = True
        Me.TextBoxFrameHeightByPickBeamFix.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameHeightByPickBeamFix.GuiValue = 0R
        Me.TextBoxFrameHeightByPickBeamFix.Location = New System.Drawing.Point(3, 99)
        Me.TextBoxFrameHeightByPickBeamFix.Name = "TextBoxFrameHeightByPickBeamFix"
        Me.TextBoxFrameHeightByPickBeamFix.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameHeightByPickBeamFix.TabIndex = 71
        Me.TextBoxFrameHeightByPickBeamFix.Text = "+0,000"
        Me.TextBoxFrameHeightByPickBeamFix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelFrameJustification
        '
        Me.LabelFrameJustification.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameJustification.AutoSize = True
        Me.LabelFrameJustification.Location = New System.Drawing.Point(3, 7)
        Me.LabelFrameJustification.Name = "LabelFrameJustification"
        Me.LabelFrameJustification.Size = New System.Drawing.Size(91, 13)
        Me.LabelFrameJustification.TabIndex = 0
        Me.LabelFrameJustification.Text = "Frame justification"
        '
        'ComboBoxFrameJustification
        '
        Me.ComboBoxFrameJustification.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxFrameJustification.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFrameJustification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFrameJustification.FormattingEnabled = True
        Me.ComboBoxFrameJustification.Location = New System.Drawing.Point(100, 3)
        Me.ComboBoxFrameJustification.Name = "ComboBoxFrameJustification"
        Me.ComboBoxFrameJustification.Size = New System.Drawing.Size(100, 21)
        Me.ComboBoxFrameJustification.TabIndex = 1
        '
        'LabelFrameDepthView
        '
        Me.LabelFrameDepthView.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameDepthView.AutoSize = True
        Me.LabelFrameDepthView.Location = New System.Drawing.Point(3, 33)
        Me.LabelFrameDepthView.Name = "LabelFrameDepthView"
        Me.LabelFrameDepthView.Size = New System.Drawing.Size(66, 13)
        Me.LabelFrameDepthView.TabIndex = 2
        Me.LabelFrameDepthView.Text = "Frame depth"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel11.SetColumnSpan(Me.TableLayoutPanel3, 2)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.LabelGirderOffset, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel10, 4, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel9, 4, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel4, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel8, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel7, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonFramePickBeamPosition2, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel6, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonFramePickBeamPosition1, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFramePosition, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFramePositionFinalValue, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFrameHeight, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFrameLength, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFrameOffset, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFrameLevel, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFramePositionManual, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxFrameLengthByPickBeamFix, 5, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxFrameHeightByPickBeamType, 5, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFramePositionByPickBeam2, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFrameLevelByPickBeam2, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFrameOffsetByPickBeam2, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFrameOffsetByPickBeam1, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFrameLevelByPickBeam1, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxFramePositionByPickBeam1, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFrameOffsetFromStartPoint, 5, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel12, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel13, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel14, 4, 6)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 92)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 7
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(499, 217)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'LabelGirderOffset
        '
        Me.LabelGirderOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelGirderOffset.AutoSize = True
        Me.LabelGirderOffset.Location = New System.Drawing.Point(4, 196)
        Me.LabelGirderOffset.Name = "LabelGirderOffset"
        Me.LabelGirderOffset.Size = New System.Drawing.Size(74, 13)
        Me.LabelGirderOffset.TabIndex = 73
        Me.LabelGirderOffset.Text = "Girder Z-offset"
        '
        'Panel10
        '
        Me.Panel10.AutoSize = True
        Me.Panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel10.Controls.Add(Me.TextBoxFrameHeightByPickBeam2)
        Me.Panel10.Controls.Add(Me.CheckBoxFrameHeightByPickBeam2)
        Me.Panel10.Location = New System.Drawing.Point(300, 162)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(71, 26)
        Me.Panel10.TabIndex = 64
        '
        'TextBoxFrameHeightByPickBeam2
        '
        Me.TextBoxFrameHeightByPickBeam2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxFrameHeightByPickBeam2.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameHeightByPickBeam2.GuiValue = 10.289166666666667R
        Me.TextBoxFrameHeightByPickBeam2.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameHeightByPickBeam2.Name = "TextBoxFrameHeightByPickBeam2"
        Me.TextBoxFrameHeightByPickBeam2.ReadOnly = True
        Me.TextBoxFrameHeightByPickBeam2.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameHeightByPickBeam2.TabIndex = 63
        Me.TextBoxFrameHeightByPickBeam2.Text = "123,470"
        Me.TextBoxFrameHeightByPickBeam2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameHeightByPickBeam2
        '
        Me.CheckBoxFrameHeightByPickBeam2.AutoSize = True
        Me.CheckBoxFrameHeightByPickBeam2.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameHeightByPickBeam2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameHeightByPickBeam2.Name = "CheckBoxFrameHeightByPickBeam2"
        Me.CheckBoxFrameHeightByPickBeam2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameHeightByPickBeam2.TabIndex = 17
        Me.CheckBoxFrameHeightByPickBeam2.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel9.Controls.Add(Me.TextBoxFrameLengthByPickBeam2)
        Me.Panel9.Controls.Add(Me.CheckBoxFrameLengthByPickBeam2)
        Me.Panel9.Location = New System.Drawing.Point(300, 134)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(71, 26)
        Me.Panel9.TabIndex = 63
        '
        'TextBoxFrameLengthByPickBeam2
        '
        Me.TextBoxFrameLengthByPickBeam2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxFrameLengthByPickBeam2.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameLengthByPickBeam2.GuiValue = 10.289166666666667R
        Me.TextBoxFrameLengthByPickBeam2.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameLengthByPickBeam2.Name = "TextBoxFrameLengthByPickBeam2"
        Me.TextBoxFrameLengthByPickBeam2.ReadOnly = True
        Me.TextBoxFrameLengthByPickBeam2.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameLengthByPickBeam2.TabIndex = 61
        Me.TextBoxFrameLengthByPickBeam2.Text = "123,470"
        Me.TextBoxFrameLengthByPickBeam2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameLengthByPickBeam2
        '
        Me.CheckBoxFrameLengthByPickBeam2.AutoSize = True
        Me.CheckBoxFrameLengthByPickBeam2.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameLengthByPickBeam2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameLengthByPickBeam2.Name = "CheckBoxFrameLengthByPickBeam2"
        Me.CheckBoxFrameLengthByPickBeam2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameLengthByPickBeam2.TabIndex = 14
        Me.CheckBoxFrameLengthByPickBeam2.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.TextBoxFrameOffset)
        Me.Panel4.Controls.Add(Me.CheckBoxFrameOffsetManual)
        Me.Panel4.Location = New System.Drawing.Point(82, 107)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(71, 26)
        Me.Panel4.TabIndex = 60
        '
        'TextBoxFrameOffset
        '
        Me.TextBoxFrameOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameOffset.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameOffset.GuiValue = 10.288333333333332R
        Me.TextBoxFrameOffset.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameOffset.Name = "TextBoxFrameOffset"
        Me.TextBoxFrameOffset.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameOffset.TabIndex = 5
        Me.TextBoxFrameOffset.Text = "123,460"
        Me.TextBoxFrameOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameOffsetManual
        '
        Me.CheckBoxFrameOffsetManual.AutoSize = True
        Me.CheckBoxFrameOffsetManual.Checked = True
        Me.CheckBoxFrameOffsetManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFrameOffsetManual.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameOffsetManual.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameOffsetManual.Name = "CheckBoxFrameOffsetManual"
        Me.CheckBoxFrameOffsetManual.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameOffsetManual.TabIndex = 6
        Me.CheckBoxFrameOffsetManual.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.ComboBoxFrameLevel)
        Me.Panel3.Controls.Add(Me.CheckBoxFrameLevelManual)
        Me.Panel3.Location = New System.Drawing.Point(82, 79)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(144, 27)
        Me.Panel3.TabIndex = 59
        '
        'ComboBoxFrameLevel
        '
        Me.ComboBoxFrameLevel.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFrameLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFrameLevel.FormattingEnabled = True
        Me.ComboBoxFrameLevel.Location = New System.Drawing.Point(21, 3)
        Me.ComboBoxFrameLevel.Name = "ComboBoxFrameLevel"
        Me.ComboBoxFrameLevel.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxFrameLevel.TabIndex = 60
        '
        'CheckBoxFrameLevelManual
        '
        Me.CheckBoxFrameLevelManual.AutoSize = True
        Me.CheckBoxFrameLevelManual.Checked = True
        Me.CheckBoxFrameLevelManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFrameLevelManual.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameLevelManual.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameLevelManual.Name = "CheckBoxFrameLevelManual"
        Me.CheckBoxFrameLevelManual.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameLevelManual.TabIndex = 62
        Me.CheckBoxFrameLevelManual.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel8.Controls.Add(Me.TextBoxFrameHeightByPickBeam1)
        Me.Panel8.Controls.Add(Me.CheckBoxFrameHeightByPickBeam1)
        Me.Panel8.Location = New System.Drawing.Point(228, 162)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(71, 26)
        Me.Panel8.TabIndex = 62
        '
        'TextBoxFrameHeightByPickBeam1
        '
        Me.TextBoxFrameHeightByPickBeam1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxFrameHeightByPickBeam1.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameHeightByPickBeam1.GuiValue = 10.289166666666667R
        Me.TextBoxFrameHeightByPickBeam1.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameHeightByPickBeam1.Name = "TextBoxFrameHeightByPickBeam1"
        Me.TextBoxFrameHeightByPickBeam1.ReadOnly = True
        Me.TextBoxFrameHeightByPickBeam1.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameHeightByPickBeam1.TabIndex = 62
        Me.TextBoxFrameHeightByPickBeam1.Text = "123,470"
        Me.TextBoxFrameHeightByPickBeam1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameHeightByPickBeam1
        '
        Me.CheckBoxFrameHeightByPickBeam1.AutoSize = True
        Me.CheckBoxFrameHeightByPickBeam1.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameHeightByPickBeam1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameHeightByPickBeam1.Name = "CheckBoxFrameHeightByPickBeam1"
        Me.CheckBoxFrameHeightByPickBeam1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameHeightByPickBeam1.TabIndex = 16
        Me.CheckBoxFrameHeightByPickBeam1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.ComboBoxFramePositionByPickBeamY)
        Me.Panel2.Controls.Add(Me.ComboBoxFramePositionByPickBeamX)
        Me.Panel2.Location = New System.Drawing.Point(372, 28)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(126, 50)
        Me.Panel2.TabIndex = 60
        '
        'ComboBoxFramePositionByPickBeamY
        '
        Me.ComboBoxFramePositionByPickBeamY.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFramePositionByPickBeamY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFramePositionByPickBeamY.FormattingEnabled = True
        Me.ComboBoxFramePositionByPickBeamY.Location = New System.Drawing.Point(3, 26)
        Me.ComboBoxFramePositionByPickBeamY.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.ComboBoxFramePositionByPickBeamY.Name = "ComboBoxFramePositionByPickBeamY"
        Me.ComboBoxFramePositionByPickBeamY.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxFramePositionByPickBeamY.TabIndex = 67
        '
        'ComboBoxFramePositionByPickBeamX
        '
        Me.ComboBoxFramePositionByPickBeamX.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFramePositionByPickBeamX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFramePositionByPickBeamX.FormattingEnabled = True
        Me.ComboBoxFramePositionByPickBeamX.Location = New System.Drawing.Point(3, 3)
        Me.ComboBoxFramePositionByPickBeamX.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.ComboBoxFramePositionByPickBeamX.Name = "ComboBoxFramePositionByPickBeamX"
        Me.ComboBoxFramePositionByPickBeamX.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxFramePositionByPickBeamX.TabIndex = 66
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel7.Controls.Add(Me.TextBoxFrameLengthByPickBeam1)
        Me.Panel7.Controls.Add(Me.CheckBoxFrameLengthByPickBeam1)
        Me.Panel7.Location = New System.Drawing.Point(228, 134)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(71, 26)
        Me.Panel7.TabIndex = 61
        '
        'TextBoxFrameLengthByPickBeam1
        '
        Me.TextBoxFrameLengthByPickBeam1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxFrameLengthByPickBeam1.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameLengthByPickBeam1.GuiValue = 10.289166666666667R
        Me.TextBoxFrameLengthByPickBeam1.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameLengthByPickBeam1.Name = "TextBoxFrameLengthByPickBeam1"
        Me.TextBoxFrameLengthByPickBeam1.ReadOnly = True
        Me.TextBoxFrameLengthByPickBeam1.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameLengthByPickBeam1.TabIndex = 60
        Me.TextBoxFrameLengthByPickBeam1.Text = "123,470"
        Me.TextBoxFrameLengthByPickBeam1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameLengthByPickBeam1
        '
        Me.CheckBoxFrameLengthByPickBeam1.AutoSize = True
        Me.CheckBoxFrameLengthByPickBeam1.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameLengthByPickBeam1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameLengthByPickBeam1.Name = "CheckBoxFrameLengthByPickBeam1"
        Me.CheckBoxFrameLengthByPickBeam1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameLengthByPickBeam1.TabIndex = 13
        Me.CheckBoxFrameLengthByPickBeam1.UseVisualStyleBackColor = True
        '
        'ButtonFramePickBeamPosition2
        '
        Me.ButtonFramePickBeamPosition2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFramePickBeamPosition2.AutoSize = True
        Me.ButtonFramePickBeamPosition2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonFramePickBeamPosition2.Location = New System.Drawing.Point(312, 4)
        Me.ButtonFramePickBeamPosition2.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonFramePickBeamPosition2.MuiName = "ButtonPick"
        Me.ButtonFramePickBeamPosition2.Name = "ButtonFramePickBeamPosition2"
        Me.ButtonFramePickBeamPosition2.Size = New System.Drawing.Size(47, 20)
        Me.ButtonFramePickBeamPosition2.TabIndex = 58
        Me.ButtonFramePickBeamPosition2.Text = "Pick..."
        Me.ButtonFramePickBeamPosition2.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel6.Controls.Add(Me.TextBoxFrameHeight)
        Me.Panel6.Controls.Add(Me.CheckBoxFrameHeightManual)
        Me.Panel6.Location = New System.Drawing.Point(82, 162)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(71, 26)
        Me.Panel6.TabIndex = 60
        '
        'TextBoxFrameHeight
        '
        Me.TextBoxFrameHeight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameHeight.GuiHardMetricMax = 10000.0R
        Me.TextBoxFrameHeight.GuiHardMetricMin = 1.0R
        Me.TextBoxFrameHeight.GuiImperialMin = 10.0R
        Me.TextBoxFrameHeight.GuiMetricMin = 35.0R
        Me.TextBoxFrameHeight.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameHeight.GuiValue = 10.288333333333332R
        Me.TextBoxFrameHeight.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameHeight.Name = "TextBoxFrameHeight"
        Me.TextBoxFrameHeight.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameHeight.TabIndex = 5
        Me.TextBoxFrameHeight.Text = "123,460"
        Me.TextBoxFrameHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameHeightManual
        '
        Me.CheckBoxFrameHeightManual.AutoSize = True
        Me.CheckBoxFrameHeightManual.Checked = True
        Me.CheckBoxFrameHeightManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFrameHeightManual.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameHeightManual.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameHeightManual.Name = "CheckBoxFrameHeightManual"
        Me.CheckBoxFrameHeightManual.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameHeightManual.TabIndex = 6
        Me.CheckBoxFrameHeightManual.UseVisualStyleBackColor = True
        '
        'ButtonFramePickBeamPosition1
        '
        Me.ButtonFramePickBeamPosition1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFramePickBeamPosition1.AutoSize = True
        Me.ButtonFramePickBeamPosition1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonFramePickBeamPosition1.Location = New System.Drawing.Point(240, 4)
        Me.ButtonFramePickBeamPosition1.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonFramePickBeamPosition1.MuiName = "ButtonPick"
        Me.ButtonFramePickBeamPosition1.Name = "ButtonFramePickBeamPosition1"
        Me.ButtonFramePickBeamPosition1.Size = New System.Drawing.Size(47, 20)
        Me.ButtonFramePickBeamPosition1.TabIndex = 58
        Me.ButtonFramePickBeamPosition1.Text = "Pick..."
        Me.ButtonFramePickBeamPosition1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.Controls.Add(Me.TextBoxFrameLength)
        Me.Panel5.Controls.Add(Me.CheckBoxFrameLengthManual)
        Me.Panel5.Location = New System.Drawing.Point(82, 134)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(71, 26)
        Me.Panel5.TabIndex = 59
        '
        'TextBoxFrameLength
        '
        Me.TextBoxFrameLength.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameLength.GuiHardMetricMax = 10000.0R
        Me.TextBoxFrameLength.GuiHardMetricMin = 1.0R
        Me.TextBoxFrameLength.GuiImperialMin = 10.0R
        Me.TextBoxFrameLength.GuiMetricMin = 35.0R
        Me.TextBoxFrameLength.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameLength.GuiValue = 10.288333333333332R
        Me.TextBoxFrameLength.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameLength.Name = "TextBoxFrameLength"
        Me.TextBoxFrameLength.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameLength.TabIndex = 5
        Me.TextBoxFrameLength.Text = "123,460"
        Me.TextBoxFrameLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameLengthManual
        '
        Me.CheckBoxFrameLengthManual.AutoSize = True
        Me.CheckBoxFrameLengthManual.Checked = True
        Me.CheckBoxFrameLengthManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFrameLengthManual.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameLengthManual.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameLengthManual.Name = "CheckBoxFrameLengthManual"
        Me.CheckBoxFrameLengthManual.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameLengthManual.TabIndex = 6
        Me.CheckBoxFrameLengthManual.UseVisualStyleBackColor = True
        '
        'LabelFramePosition
        '
        Me.LabelFramePosition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFramePosition.AutoSize = True
        Me.LabelFramePosition.Location = New System.Drawing.Point(4, 46)
        Me.LabelFramePosition.Name = "LabelFramePosition"
        Me.LabelFramePosition.Size = New System.Drawing.Size(59, 13)
        Me.LabelFramePosition.TabIndex = 64
        Me.LabelFramePosition.Text = "Insert point"
        '
        'LabelFramePositionFinalValue
        '
        Me.LabelFramePositionFinalValue.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelFramePositionFinalValue.AutoSize = True
        Me.LabelFramePositionFinalValue.Location = New System.Drawing.Point(125, 14)
        Me.LabelFramePositionFinalValue.Name = "LabelFramePositionFinalValue"
        Me.LabelFramePositionFinalValue.Size = New System.Drawing.Size(58, 13)
        Me.LabelFramePositionFinalValue.TabIndex = 20
        Me.LabelFramePositionFinalValue.Text = "Final value"
        '
        'LabelFrameHeight
        '
        Me.LabelFrameHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameHeight.AutoSize = True
        Me.LabelFrameHeight.Location = New System.Drawing.Point(4, 169)
        Me.LabelFrameHeight.Name = "LabelFrameHeight"
        Me.LabelFrameHeight.Size = New System.Drawing.Size(38, 13)
        Me.LabelFrameHeight.TabIndex = 2
        Me.LabelFrameHeight.Text = "Height"
        '
        'LabelFrameLength
        '
        Me.LabelFrameLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameLength.AutoSize = True
        Me.LabelFrameLength.Location = New System.Drawing.Point(4, 141)
        Me.LabelFrameLength.Name = "LabelFrameLength"
        Me.LabelFrameLength.Size = New System.Drawing.Size(40, 13)
        Me.LabelFrameLength.TabIndex = 1
        Me.LabelFrameLength.Text = "Length"
        '
        'LabelFrameOffset
        '
        Me.LabelFrameOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameOffset.AutoSize = True
        Me.LabelFrameOffset.Location = New System.Drawing.Point(4, 113)
        Me.LabelFrameOffset.Name = "LabelFrameOffset"
        Me.LabelFrameOffset.Size = New System.Drawing.Size(35, 13)
        Me.LabelFrameOffset.TabIndex = 0
        Me.LabelFrameOffset.Text = "Offset"
        '
        'LabelFrameLevel
        '
        Me.LabelFrameLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameLevel.AutoSize = True
        Me.LabelFrameLevel.Location = New System.Drawing.Point(4, 86)
        Me.LabelFrameLevel.Name = "LabelFrameLevel"
        Me.LabelFrameLevel.Size = New System.Drawing.Size(33, 13)
        Me.LabelFrameLevel.TabIndex = 0
        Me.LabelFrameLevel.Text = "Level"
        '
        'CheckBoxFramePositionManual
        '
        Me.CheckBoxFramePositionManual.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxFramePositionManual.AutoSize = True
        Me.CheckBoxFramePositionManual.Checked = True
        Me.CheckBoxFramePositionManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFramePositionManual.Location = New System.Drawing.Point(85, 44)
        Me.CheckBoxFramePositionManual.Name = "CheckBoxFramePositionManual"
        Me.CheckBoxFramePositionManual.Size = New System.Drawing.Size(92, 17)
        Me.CheckBoxFramePositionManual.TabIndex = 65
        Me.CheckBoxFramePositionManual.Text = "Leave current"
        Me.CheckBoxFramePositionManual.UseVisualStyleBackColor = True
        '
        'ComboBoxFrameLengthByPickBeamFix
        '
        Me.ComboBoxFrameLengthByPickBeamFix.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ComboBoxFrameLengthByPickBeamFix.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFrameLengthByPickBeamFix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFrameLengthByPickBeamFix.FormattingEnabled = True
        Me.ComboBoxFrameLengthByPickBeamFix.Location = New System.Drawing.Point(375, 137)
        Me.ComboBoxFrameLengthByPickBeamFix.Name = "ComboBoxFrameLengthByPickBeamFix"
        Me.ComboBoxFrameLengthByPickBeamFix.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxFrameLengthByPickBeamFix.TabIndex = 68
        '
        'ComboBoxFrameHeightByPickBeamType
        '
        Me.ComboBoxFrameHeightByPickBeamType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ComboBoxFrameHeightByPickBeamType.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFrameHeightByPickBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFrameHeightByPickBeamType.FormattingEnabled = True
        Me.ComboBoxFrameHeightByPickBeamType.Location = New System.Drawing.Point(375, 165)
        Me.ComboBoxFrameHeightByPickBeamType.Name = "ComboBoxFrameHeightByPickBeamType"
        Me.ComboBoxFrameHeightByPickBeamType.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxFrameHeightByPickBeamType.TabIndex = 70
        '
        'CheckBoxFramePositionByPickBeam2
        '
        Me.CheckBoxFramePositionByPickBeam2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFramePositionByPickBeam2.AutoSize = True
        Me.CheckBoxFramePositionByPickBeam2.Location = New System.Drawing.Point(328, 46)
        Me.CheckBoxFramePositionByPickBeam2.Name = "CheckBoxFramePositionByPickBeam2"
        Me.CheckBoxFramePositionByPickBeam2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFramePositionByPickBeam2.TabIndex = 59
        Me.CheckBoxFramePositionByPickBeam2.UseVisualStyleBackColor = True
        '
        'CheckBoxFrameLevelByPickBeam2
        '
        Me.CheckBoxFrameLevelByPickBeam2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFrameLevelByPickBeam2.AutoSize = True
        Me.CheckBoxFrameLevelByPickBeam2.Location = New System.Drawing.Point(328, 85)
        Me.CheckBoxFrameLevelByPickBeam2.Name = "CheckBoxFrameLevelByPickBeam2"
        Me.CheckBoxFrameLevelByPickBeam2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameLevelByPickBeam2.TabIndex = 11
        Me.CheckBoxFrameLevelByPickBeam2.UseVisualStyleBackColor = True
        '
        'CheckBoxFrameOffsetByPickBeam2
        '
        Me.CheckBoxFrameOffsetByPickBeam2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFrameOffsetByPickBeam2.AutoSize = True
        Me.CheckBoxFrameOffsetByPickBeam2.Location = New System.Drawing.Point(328, 113)
        Me.CheckBoxFrameOffsetByPickBeam2.Name = "CheckBoxFrameOffsetByPickBeam2"
        Me.CheckBoxFrameOffsetByPickBeam2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameOffsetByPickBeam2.TabIndex = 63
        Me.CheckBoxFrameOffsetByPickBeam2.UseVisualStyleBackColor = True
        '
        'CheckBoxFrameOffsetByPickBeam1
        '
        Me.CheckBoxFrameOffsetByPickBeam1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFrameOffsetByPickBeam1.AutoSize = True
        Me.CheckBoxFrameOffsetByPickBeam1.Location = New System.Drawing.Point(256, 113)
        Me.CheckBoxFrameOffsetByPickBeam1.Name = "CheckBoxFrameOffsetByPickBeam1"
        Me.CheckBoxFrameOffsetByPickBeam1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameOffsetByPickBeam1.TabIndex = 62
        Me.CheckBoxFrameOffsetByPickBeam1.UseVisualStyleBackColor = True
        '
        'CheckBoxFrameLevelByPickBeam1
        '
        Me.CheckBoxFrameLevelByPickBeam1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFrameLevelByPickBeam1.AutoSize = True
        Me.CheckBoxFrameLevelByPickBeam1.Location = New System.Drawing.Point(256, 85)
        Me.CheckBoxFrameLevelByPickBeam1.Name = "CheckBoxFrameLevelByPickBeam1"
        Me.CheckBoxFrameLevelByPickBeam1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameLevelByPickBeam1.TabIndex = 2
        Me.CheckBoxFrameLevelByPickBeam1.UseVisualStyleBackColor = True
        '
        'CheckBoxFramePositionByPickBeam1
        '
        Me.CheckBoxFramePositionByPickBeam1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxFramePositionByPickBeam1.AutoSize = True
        Me.CheckBoxFramePositionByPickBeam1.Location = New System.Drawing.Point(256, 46)
        Me.CheckBoxFramePositionByPickBeam1.Name = "CheckBoxFramePositionByPickBeam1"
        Me.CheckBoxFramePositionByPickBeam1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFramePositionByPickBeam1.TabIndex = 59
        Me.CheckBoxFramePositionByPickBeam1.UseVisualStyleBackColor = True
        '
        'LabelFrameOffsetFromStartPoint
        '
        Me.LabelFrameOffsetFromStartPoint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFrameOffsetFromStartPoint.AutoSize = True
        Me.LabelFrameOffsetFromStartPoint.Location = New System.Drawing.Point(375, 113)
        Me.LabelFrameOffsetFromStartPoint.Name = "LabelFrameOffsetFromStartPoint"
        Me.LabelFrameOffsetFromStartPoint.Size = New System.Drawing.Size(82, 13)
        Me.LabelFrameOffsetFromStartPoint.TabIndex = 72
        Me.LabelFrameOffsetFromStartPoint.Text = "(from start point)"
        '
        'Panel12
        '
        Me.Panel12.AutoSize = True
        Me.Panel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel12.Controls.Add(Me.TextBoxFrameGirderOffset)
        Me.Panel12.Controls.Add(Me.CheckBoxFrameGirderOffsetManual)
        Me.Panel12.Location = New System.Drawing.Point(82, 190)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(71, 26)
        Me.Panel12.TabIndex = 74
        '
        'TextBoxFrameGirderOffset
        '
        Me.TextBoxFrameGirderOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameGirderOffset.GuiHardMetricMax = 10000.0R
        Me.TextBoxFrameGirderOffset.GuiHardMetricMin = 0R
        Me.TextBoxFrameGirderOffset.GuiImperialMin = 0R
        Me.TextBoxFrameGirderOffset.GuiMetricMin = 0R
        Me.TextBoxFrameGirderOffset.GuiUnitType = Global.Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameGirderOffset.GuiValue = 10.288333333333332R
        Me.TextBoxFrameGirderOffset.Location = New System.Drawing.Point(21, 3)
        Me.TextBoxFrameGirderOffset.Name = "TextBoxFrameGirderOffset"
        Me.TextBoxFrameGirderOffset.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxFrameGirderOffset.TabIndex = 5
        Me.TextBoxFrameGirderOffset.Text = "123,460"
        Me.TextBoxFrameGirderOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFrameGirderOffsetManual
        '
        Me.CheckBoxFrameGirderOffsetManual.AutoSize = True
        Me.CheckBoxFrameGirderOffsetManual.Checked = True
        Me.CheckBoxFrameGirderOffsetManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFrameGirderOffsetManual.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxFrameGirderOffsetManual.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckBoxFrameGirderOffsetManual.Name = "CheckBoxFrameGirderOffsetManual"
        Me.CheckBoxFrameGirderOffsetManual.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxFrameGirderOffsetManual.TabIndex = 6
        Me.CheckBoxFrameGirderOffsetManual.UseVisualStyleBackColor = True
        '
        'Panel13
        '
        Me.Panel13.AutoSize = True
        Me.Panel13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel13.Controls.Add(Me.TextBoxFrameGirderOffsetByPickBeam1)
        Me.Panel13.Controls.Add(Me.CheckBoxFrameGirderOffsetByPickBeam1)
        Me.Panel13.Location = New System.Drawing.Point(228, 190)

    End Sub

End Class
End Namespace
