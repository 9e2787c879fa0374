Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Panel13.Margin = New Padding(0)
        Panel13.Name = "Panel13"
        Panel13.Size = New Size(71, 26)
        Panel13.TabIndex = 75
        '
        'TextBoxFrameGirderOffsetByPickBeam1
        '
        TextBoxFrameGirderOffsetByPickBeam1.BackColor = SystemColors.Control
        TextBoxFrameGirderOffsetByPickBeam1.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxFrameGirderOffsetByPickBeam1.GuiValue = 10.289166666666667R
        TextBoxFrameGirderOffsetByPickBeam1.Location = New Point(21, 3)
        TextBoxFrameGirderOffsetByPickBeam1.Name = "TextBoxFrameGirderOffsetByPickBeam1"
        TextBoxFrameGirderOffsetByPickBeam1.ReadOnly = True
        TextBoxFrameGirderOffsetByPickBeam1.Size = New Size(47, 20)
        TextBoxFrameGirderOffsetByPickBeam1.TabIndex = 62
        TextBoxFrameGirderOffsetByPickBeam1.Text = "123,470"
        TextBoxFrameGirderOffsetByPickBeam1.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxFrameGirderOffsetByPickBeam1
        '
        CheckBoxFrameGirderOffsetByPickBeam1.AutoSize = True
        CheckBoxFrameGirderOffsetByPickBeam1.Location = New Point(3, 6)
        CheckBoxFrameGirderOffsetByPickBeam1.Margin = New Padding(3, 3, 0, 3)
        CheckBoxFrameGirderOffsetByPickBeam1.Name = "CheckBoxFrameGirderOffsetByPickBeam1"
        CheckBoxFrameGirderOffsetByPickBeam1.Size = New Size(15, 14)
        CheckBoxFrameGirderOffsetByPickBeam1.TabIndex = 16
        CheckBoxFrameGirderOffsetByPickBeam1.UseVisualStyleBackColor = True
        '
        'Panel14
        '
        Panel14.AutoSize = True
        Panel14.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel14.Controls.Add(TextBoxFrameGirderOffsetByPickBeam2)
        Panel14.Controls.Add(CheckBoxFrameGirderOffsetByPickBeam2)
        Panel14.Location = New Point(300, 190)
        Panel14.Margin = New Padding(0)
        Panel14.Name = "Panel14"
        Panel14.Size = New Size(71, 26)
        Panel14.TabIndex = 76
        '
        'TextBoxFrameGirderOffsetByPickBeam2
        '
        TextBoxFrameGirderOffsetByPickBeam2.BackColor = SystemColors.Control
        TextBoxFrameGirderOffsetByPickBeam2.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxFrameGirderOffsetByPickBeam2.GuiValue = 10.289166666666667R
        TextBoxFrameGirderOffsetByPickBeam2.Location = New Point(21, 3)
        TextBoxFrameGirderOffsetByPickBeam2.Name = "TextBoxFrameGirderOffsetByPickBeam2"
        TextBoxFrameGirderOffsetByPickBeam2.ReadOnly = True
        TextBoxFrameGirderOffsetByPickBeam2.Size = New Size(47, 20)
        TextBoxFrameGirderOffsetByPickBeam2.TabIndex = 63
        TextBoxFrameGirderOffsetByPickBeam2.Text = "123,470"
        TextBoxFrameGirderOffsetByPickBeam2.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxFrameGirderOffsetByPickBeam2
        '
        CheckBoxFrameGirderOffsetByPickBeam2.AutoSize = True
        CheckBoxFrameGirderOffsetByPickBeam2.Location = New Point(3, 6)
        CheckBoxFrameGirderOffsetByPickBeam2.Margin = New Padding(3, 3, 0, 3)
        CheckBoxFrameGirderOffsetByPickBeam2.Name = "CheckBoxFrameGirderOffsetByPickBeam2"
        CheckBoxFrameGirderOffsetByPickBeam2.Size = New Size(15, 14)
        CheckBoxFrameGirderOffsetByPickBeam2.TabIndex = 17
        CheckBoxFrameGirderOffsetByPickBeam2.UseVisualStyleBackColor = True
        '
        'TabPageOpening
        '
        TabPageOpening.Controls.Add(GroupBoxOpeningPosition)
        TabPageOpening.Location = New Point(4, 22)
        TabPageOpening.Name = "TabPageOpening"
        TabPageOpening.Padding = New Padding(3)
        TabPageOpening.Size = New Size(530, 525)
        TabPageOpening.TabIndex = 1
        TabPageOpening.Text = "Opening position"
        TabPageOpening.UseVisualStyleBackColor = True
        '
        'GroupBoxOpeningPosition
        '
        GroupBoxOpeningPosition.AutoSize = True
        GroupBoxOpeningPosition.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxOpeningPosition.Controls.Add(TableLayoutPanel23)
        GroupBoxOpeningPosition.Location = New Point(6, 6)
        GroupBoxOpeningPosition.Name = "GroupBoxOpeningPosition"
        GroupBoxOpeningPosition.Padding = New Padding(3, 3, 3, 0)
        GroupBoxOpeningPosition.Size = New Size(448, 246)
        GroupBoxOpeningPosition.TabIndex = 48
        GroupBoxOpeningPosition.TabStop = False
        GroupBoxOpeningPosition.Text = "Opening position"
        '
        'TableLayoutPanel23
        '
        TableLayoutPanel23.AutoSize = True
        TableLayoutPanel23.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel23.ColumnCount = 1
        TableLayoutPanel23.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel23.Controls.Add(TableLayoutPanel37, 0, 1)
        TableLayoutPanel23.Controls.Add(TableLayoutPanel22, 0, 0)
        TableLayoutPanel23.Location = New Point(6, 19)
        TableLayoutPanel23.Margin = New Padding(3, 3, 3, 0)
        TableLayoutPanel23.Name = "TableLayoutPanel23"
        TableLayoutPanel23.RowCount = 2
        TableLayoutPanel23.RowStyles.Add(New RowStyle())
        TableLayoutPanel23.RowStyles.Add(New RowStyle())
        TableLayoutPanel23.Size = New Size(436, 214)
        TableLayoutPanel23.TabIndex = 3
        '
        'TableLayoutPanel37
        '
        TableLayoutPanel37.AutoSize = True
        TableLayoutPanel37.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel37.ColumnCount = 3
        TableLayoutPanel37.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel37.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel37.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel37.Controls.Add(TableLayoutPanelOpeningByPick, 2, 0)
        TableLayoutPanel37.Controls.Add(TableLayoutPanelOpeningParams, 0, 0)
        TableLayoutPanel37.Controls.Add(TableLayoutPanelOpeningFromLevel, 1, 0)
        TableLayoutPanel37.Location = New Point(3, 35)
        TableLayoutPanel37.Name = "TableLayoutPanel37"
        TableLayoutPanel37.RowCount = 1
        TableLayoutPanel37.RowStyles.Add(New RowStyle())
        TableLayoutPanel37.Size = New Size(430, 176)
        TableLayoutPanel37.TabIndex = 61
        '
        'TableLayoutPanelOpeningByPick
        '
        TableLayoutPanelOpeningByPick.AutoSize = True
        TableLayoutPanelOpeningByPick.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelOpeningByPick.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanelOpeningByPick.ColumnCount = 2
        TableLayoutPanelOpeningByPick.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelOpeningByPick.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelOpeningByPick.Controls.Add(LabelOpeningLevelByPick, 0, 1)
        TableLayoutPanelOpeningByPick.Controls.Add(LabelOpeningByPick, 0, 0)
        TableLayoutPanelOpeningByPick.Controls.Add(TableLayoutPanel28, 0, 2)
        TableLayoutPanelOpeningByPick.Controls.Add(TableLayoutPanel29, 0, 3)
        TableLayoutPanelOpeningByPick.Controls.Add(TableLayoutPanel21, 0, 4)
        TableLayoutPanelOpeningByPick.Controls.Add(TableLayoutPanel30, 0, 5)
        TableLayoutPanelOpeningByPick.Controls.Add(TextBoxOpeningHeadHeightFix, 1, 2)
        TableLayoutPanelOpeningByPick.Controls.Add(TextBoxOpeningSillHeightFix, 1, 3)
        TableLayoutPanelOpeningByPick.Controls.Add(TextBoxOpeningDistFromStartFix, 1, 4)
        TableLayoutPanelOpeningByPick.Controls.Add(TextBoxOpeningWidthFix, 1, 5)
        TableLayoutPanelOpeningByPick.Location = New Point(295, 3)
        TableLayoutPanelOpeningByPick.Margin = New Padding(0, 3, 3, 3)
        TableLayoutPanelOpeningByPick.Name = "TableLayoutPanelOpeningByPick"
        TableLayoutPanelOpeningByPick.RowCount = 6
        TableLayoutPanelOpeningByPick.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanelOpeningByPick.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanelOpeningByPick.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningByPick.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningByPick.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningByPick.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningByPick.Size = New Size(132, 143)
        TableLayoutPanelOpeningByPick.TabIndex = 60
        '
        'LabelOpeningLevelByPick
        '
        LabelOpeningLevelByPick.Anchor = AnchorStyles.None
        LabelOpeningLevelByPick.AutoSize = True
        LabelOpeningLevelByPick.Location = New Point(4, 19)
        LabelOpeningLevelByPick.MaximumSize = New Size(150, 13)
        LabelOpeningLevelByPick.Name = "LabelOpeningLevelByPick"
        LabelOpeningLevelByPick.Size = New Size(70, 13)
        LabelOpeningLevelByPick.TabIndex = 61
        LabelOpeningLevelByPick.Text = "Level by pick"
        '
        'LabelOpeningByPick
        '
        LabelOpeningByPick.Anchor = AnchorStyles.None
        LabelOpeningByPick.AutoSize = True
        LabelOpeningByPick.Location = New Point(16, 2)
        LabelOpeningByPick.MuiVariant = "Window"
        LabelOpeningByPick.Name = "LabelOpeningByPick"
        LabelOpeningByPick.Size = New Size(46, 13)
        LabelOpeningByPick.TabIndex = 79
        LabelOpeningByPick.Text = "Window"
        '
        'TableLayoutPanel28
        '
        TableLayoutPanel28.Anchor = AnchorStyles.None
        TableLayoutPanel28.AutoSize = True
        TableLayoutPanel28.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel28.ColumnCount = 2
        TableLayoutPanel28.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel28.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel28.Controls.Add(TextBoxOpeningHeadHeightByPick, 1, 0)
        TableLayoutPanel28.Controls.Add(CheckBoxOpeningHeadHeightByPick, 0, 0)
        TableLayoutPanel28.Location = New Point(3, 35)
        TableLayoutPanel28.Margin = New Padding(0)
        TableLayoutPanel28.Name = "TableLayoutPanel28"
        TableLayoutPanel28.RowCount = 1
        TableLayoutPanel28.RowStyles.Add(New RowStyle())
        TableLayoutPanel28.Size = New Size(71, 26)
        TableLayoutPanel28.TabIndex = 60
        '
        'TextBoxOpeningHeadHeightByPick
        '
        TextBoxOpeningHeadHeightByPick.Anchor = AnchorStyles.None
        TextBoxOpeningHeadHeightByPick.BackColor = SystemColors.Control
        TextBoxOpeningHeadHeightByPick.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningHeadHeightByPick.GuiValue = 10.288333333333332R
        TextBoxOpeningHeadHeightByPick.Location = New Point(21, 3)
        TextBoxOpeningHeadHeightByPick.Name = "TextBoxOpeningHeadHeightByPick"
        TextBoxOpeningHeadHeightByPick.ReadOnly = True
        TextBoxOpeningHeadHeightByPick.Size = New Size(47, 20)
        TextBoxOpeningHeadHeightByPick.TabIndex = 60
        TextBoxOpeningHeadHeightByPick.Text = "123,460"
        TextBoxOpeningHeadHeightByPick.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningHeadHeightByPick
        '
        CheckBoxOpeningHeadHeightByPick.Anchor = AnchorStyles.None
        CheckBoxOpeningHeadHeightByPick.AutoSize = True
        CheckBoxOpeningHeadHeightByPick.Location = New Point(3, 6)
        CheckBoxOpeningHeadHeightByPick.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningHeadHeightByPick.Name = "CheckBoxOpeningHeadHeightByPick"
        CheckBoxOpeningHeadHeightByPick.Size = New Size(15, 14)
        CheckBoxOpeningHeadHeightByPick.TabIndex = 13
        CheckBoxOpeningHeadHeightByPick.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel29
        '
        TableLayoutPanel29.Anchor = AnchorStyles.None
        TableLayoutPanel29.AutoSize = True
        TableLayoutPanel29.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel29.ColumnCount = 2
        TableLayoutPanel29.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel29.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel29.Controls.Add(TextBoxOpeningSillHeightByPick, 1, 0)
        TableLayoutPanel29.Controls.Add(CheckBoxOpeningSillHeightByPick, 0, 0)
        TableLayoutPanel29.Location = New Point(3, 62)
        TableLayoutPanel29.Margin = New Padding(0)
        TableLayoutPanel29.Name = "TableLayoutPanel29"
        TableLayoutPanel29.RowCount = 1
        TableLayoutPanel29.RowStyles.Add(New RowStyle())
        TableLayoutPanel29.Size = New Size(71, 26)
        TableLayoutPanel29.TabIndex = 60
        '
        'TextBoxOpeningSillHeightByPick
        '
        TextBoxOpeningSillHeightByPick.Anchor = AnchorStyles.None
        TextBoxOpeningSillHeightByPick.BackColor = SystemColors.Control
        TextBoxOpeningSillHeightByPick.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningSillHeightByPick.GuiValue = 10.288333333333332R
        TextBoxOpeningSillHeightByPick.Location = New Point(21, 3)
        TextBoxOpeningSillHeightByPick.Name = "TextBoxOpeningSillHeightByPick"
        TextBoxOpeningSillHeightByPick.ReadOnly = True
        TextBoxOpeningSillHeightByPick.Size = New Size(47, 20)
        TextBoxOpeningSillHeightByPick.TabIndex = 60
        TextBoxOpeningSillHeightByPick.Text = "123,460"
        TextBoxOpeningSillHeightByPick.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningSillHeightByPick
        '
        CheckBoxOpeningSillHeightByPick.Anchor = AnchorStyles.None
        CheckBoxOpeningSillHeightByPick.AutoSize = True
        CheckBoxOpeningSillHeightByPick.Location = New Point(3, 6)
        CheckBoxOpeningSillHeightByPick.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningSillHeightByPick.Name = "CheckBoxOpeningSillHeightByPick"
        CheckBoxOpeningSillHeightByPick.Size = New Size(15, 14)
        CheckBoxOpeningSillHeightByPick.TabIndex = 13
        CheckBoxOpeningSillHeightByPick.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel21
        '
        TableLayoutPanel21.Anchor = AnchorStyles.None
        TableLayoutPanel21.AutoSize = True
        TableLayoutPanel21.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel21.ColumnCount = 2
        TableLayoutPanel21.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel21.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel21.Controls.Add(TextBoxOpeningDistFromStartByPick, 1, 0)
        TableLayoutPanel21.Controls.Add(CheckBoxOpeningDistFromStartByPick, 0, 0)
        TableLayoutPanel21.Location = New Point(3, 89)
        TableLayoutPanel21.Margin = New Padding(0)
        TableLayoutPanel21.Name = "TableLayoutPanel21"
        TableLayoutPanel21.RowCount = 1
        TableLayoutPanel21.RowStyles.Add(New RowStyle())
        TableLayoutPanel21.Size = New Size(71, 26)
        TableLayoutPanel21.TabIndex = 61
        '
        'TextBoxOpeningDistFromStartByPick
        '
        TextBoxOpeningDistFromStartByPick.Anchor = AnchorStyles.None
        TextBoxOpeningDistFromStartByPick.BackColor = SystemColors.Control
        TextBoxOpeningDistFromStartByPick.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningDistFromStartByPick.GuiValue = 10.288333333333332R
        TextBoxOpeningDistFromStartByPick.Location = New Point(21, 3)
        TextBoxOpeningDistFromStartByPick.Name = "TextBoxOpeningDistFromStartByPick"
        TextBoxOpeningDistFromStartByPick.ReadOnly = True
        TextBoxOpeningDistFromStartByPick.Size = New Size(47, 20)
        TextBoxOpeningDistFromStartByPick.TabIndex = 60
        TextBoxOpeningDistFromStartByPick.Text = "123,460"
        TextBoxOpeningDistFromStartByPick.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningDistFromStartByPick
        '
        CheckBoxOpeningDistFromStartByPick.Anchor = AnchorStyles.None
        CheckBoxOpeningDistFromStartByPick.AutoSize = True
        CheckBoxOpeningDistFromStartByPick.Location = New Point(3, 6)
        CheckBoxOpeningDistFromStartByPick.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningDistFromStartByPick.Name = "CheckBoxOpeningDistFromStartByPick"
        CheckBoxOpeningDistFromStartByPick.Size = New Size(15, 14)
        CheckBoxOpeningDistFromStartByPick.TabIndex = 13
        CheckBoxOpeningDistFromStartByPick.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel30
        '
        TableLayoutPanel30.Anchor = AnchorStyles.None
        TableLayoutPanel30.AutoSize = True
        TableLayoutPanel30.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel30.ColumnCount = 2
        TableLayoutPanel30.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel30.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel30.Controls.Add(TextBoxOpeningWidthByPick, 1, 0)
        TableLayoutPanel30.Controls.Add(CheckBoxOpeningWidthByPick, 0, 0)
        TableLayoutPanel30.Location = New Point(3, 116)
        TableLayoutPanel30.Margin = New Padding(0)
        TableLayoutPanel30.Name = "TableLayoutPanel30"
        TableLayoutPanel30.RowCount = 1
        TableLayoutPanel30.RowStyles.Add(New RowStyle())
        TableLayoutPanel30.Size = New Size(71, 26)
        TableLayoutPanel30.TabIndex = 60
        '
        'TextBoxOpeningWidthByPick
        '
        TextBoxOpeningWidthByPick.Anchor = AnchorStyles.None
        TextBoxOpeningWidthByPick.BackColor = SystemColors.Control
        TextBoxOpeningWidthByPick.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningWidthByPick.GuiValue = 10.288333333333332R
        TextBoxOpeningWidthByPick.Location = New Point(21, 3)
        TextBoxOpeningWidthByPick.Name = "TextBoxOpeningWidthByPick"
        TextBoxOpeningWidthByPick.ReadOnly = True
        TextBoxOpeningWidthByPick.Size = New Size(47, 20)
        TextBoxOpeningWidthByPick.TabIndex = 60
        TextBoxOpeningWidthByPick.Text = "123,460"
        TextBoxOpeningWidthByPick.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningWidthByPick
        '
        CheckBoxOpeningWidthByPick.Anchor = AnchorStyles.None
        CheckBoxOpeningWidthByPick.AutoSize = True
        CheckBoxOpeningWidthByPick.Location = New Point(3, 6)
        CheckBoxOpeningWidthByPick.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningWidthByPick.Name = "CheckBoxOpeningWidthByPick"
        CheckBoxOpeningWidthByPick.Size = New Size(15, 14)
        CheckBoxOpeningWidthByPick.TabIndex = 13
        CheckBoxOpeningWidthByPick.UseVisualStyleBackColor = True
        '
        'TextBoxOpeningHeadHeightFix
        '
        TextBoxOpeningHeadHeightFix.Anchor = AnchorStyles.None
        TextBoxOpeningHeadHeightFix.BackColor = SystemColors.Window
        TextBoxOpeningHeadHeightFix.GuiDifference = True
        TextBoxOpeningHeadHeightFix.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningHeadHeightFix.GuiValue = 0R
        TextBoxOpeningHeadHeightFix.Location = New Point(81, 38)
        TextBoxOpeningHeadHeightFix.Name = "TextBoxOpeningHeadHeightFix"
        TextBoxOpeningHeadHeightFix.Size = New Size(47, 20)
        TextBoxOpeningHeadHeightFix.TabIndex = 70
        TextBoxOpeningHeadHeightFix.Text = "+0,000"
        TextBoxOpeningHeadHeightFix.TextAlign = HorizontalAlignment.Right
        '
        'TextBoxOpeningSillHeightFix
        '
        TextBoxOpeningSillHeightFix.Anchor = AnchorStyles.None
        TextBoxOpeningSillHeightFix.BackColor = SystemColors.Window
        TextBoxOpeningSillHeightFix.GuiDifference = True
        TextBoxOpeningSillHeightFix.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningSillHeightFix.GuiValue = 0R
        TextBoxOpeningSillHeightFix.Location = New Point(81, 65)
        TextBoxOpeningSillHeightFix.Name = "TextBoxOpeningSillHeightFix"
        TextBoxOpeningSillHeightFix.Size = New Size(47, 20)
        TextBoxOpeningSillHeightFix.TabIndex = 71
        TextBoxOpeningSillHeightFix.Text = "+0,000"
        TextBoxOpeningSillHeightFix.TextAlign = HorizontalAlignment.Right
        '
        'TextBoxOpeningDistFromStartFix
        '
        TextBoxOpeningDistFromStartFix.Anchor = AnchorStyles.None
        TextBoxOpeningDistFromStartFix.BackColor = SystemColors.Window
        TextBoxOpeningDistFromStartFix.GuiDifference = True
        TextBoxOpeningDistFromStartFix.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningDistFromStartFix.GuiValue = 0R
        TextBoxOpeningDistFromStartFix.Location = New Point(81, 92)
        TextBoxOpeningDistFromStartFix.Name = "TextBoxOpeningDistFromStartFix"
        TextBoxOpeningDistFromStartFix.Size = New Size(47, 20)
        TextBoxOpeningDistFromStartFix.TabIndex = 81
        TextBoxOpeningDistFromStartFix.Text = "+0,000"
        TextBoxOpeningDistFromStartFix.TextAlign = HorizontalAlignment.Right
        '
        'TextBoxOpeningWidthFix
        '
        TextBoxOpeningWidthFix.Anchor = AnchorStyles.None
        TextBoxOpeningWidthFix.BackColor = SystemColors.Window
        TextBoxOpeningWidthFix.GuiDifference = True
        TextBoxOpeningWidthFix.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningWidthFix.GuiValue = 0R
        TextBoxOpeningWidthFix.Location = New Point(81, 119)
        TextBoxOpeningWidthFix.Name = "TextBoxOpeningWidthFix"
        TextBoxOpeningWidthFix.Size = New Size(47, 20)
        TextBoxOpeningWidthFix.TabIndex = 72
        TextBoxOpeningWidthFix.Text = "+0,000"
        TextBoxOpeningWidthFix.TextAlign = HorizontalAlignment.Right
        '
        'TableLayoutPanelOpeningParams
        '
        TableLayoutPanelOpeningParams.AutoSize = True
        TableLayoutPanelOpeningParams.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelOpeningParams.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanelOpeningParams.ColumnCount = 2
        TableLayoutPanelOpeningParams.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelOpeningParams.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelOpeningParams.Controls.Add(TableLayoutPanel13, 1, 4)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningFrameLevel, 0, 1)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningFinalValue, 1, 0)
        TableLayoutPanelOpeningParams.Controls.Add(TableLayoutPanel17, 1, 3)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningSillHeight, 0, 3)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningHeadHeight, 0, 2)
        TableLayoutPanelOpeningParams.Controls.Add(TableLayoutPanel7, 1, 2)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningHeight, 0, 6)
        TableLayoutPanelOpeningParams.Controls.Add(TextBoxOpeningHeight, 1, 6)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningWidth, 0, 5)
        TableLayoutPanelOpeningParams.Controls.Add(TableLayoutPanel18, 1, 5)
        TableLayoutPanelOpeningParams.Controls.Add(LabelOpeningDistFromStart, 0, 4)
        TableLayoutPanelOpeningParams.Location = New Point(3, 3)
        TableLayoutPanelOpeningParams.Margin = New Padding(3, 3, 0, 3)
        TableLayoutPanelOpeningParams.Name = "TableLayoutPanelOpeningParams"
        TableLayoutPanelOpeningParams.RowCount = 7
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningParams.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningParams.Size = New Size(197, 170)
        TableLayoutPanelOpeningParams.TabIndex = 1
        '
        'TableLayoutPanel13
        '
        TableLayoutPanel13.Anchor = AnchorStyles.None
        TableLayoutPanel13.AutoSize = True
        TableLayoutPanel13.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel13.ColumnCount = 2
        TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel13.Controls.Add(TextBoxOpeningDistFromStart, 1, 0)
        TableLayoutPanel13.Controls.Add(CheckBoxOpeningDistFromStartManual, 0, 0)
        TableLayoutPanel13.Location = New Point(125, 89)
        TableLayoutPanel13.Margin = New Padding(0)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.RowCount = 1
        TableLayoutPanel13.RowStyles.Add(New RowStyle())
        TableLayoutPanel13.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanel13.Size = New Size(71, 26)
        TableLayoutPanel13.TabIndex = 73
        '
        'TextBoxOpeningDistFromStart
        '
        TextBoxOpeningDistFromStart.Anchor = AnchorStyles.None
        TextBoxOpeningDistFromStart.BackColor = SystemColors.Window
        TextBoxOpeningDistFromStart.GuiHardMetricMax = 10000R
        TextBoxOpeningDistFromStart.GuiHardMetricMin = 1R
        TextBoxOpeningDistFromStart.GuiImperialMin = 10R
        TextBoxOpeningDistFromStart.GuiMetricMin = 35R
        TextBoxOpeningDistFromStart.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningDistFromStart.GuiValue = 10.288333333333332R
        TextBoxOpeningDistFromStart.Location = New Point(21, 3)
        TextBoxOpeningDistFromStart.Name = "TextBoxOpeningDistFromStart"
        TextBoxOpeningDistFromStart.Size = New Size(47, 20)
        TextBoxOpeningDistFromStart.TabIndex = 5
        TextBoxOpeningDistFromStart.Text = "123,460"
        TextBoxOpeningDistFromStart.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningDistFromStartManual
        '
        CheckBoxOpeningDistFromStartManual.Anchor = AnchorStyles.None
        CheckBoxOpeningDistFromStartManual.AutoSize = True
        CheckBoxOpeningDistFromStartManual.Checked = True
        CheckBoxOpeningDistFromStartManual.CheckState = CheckState.Checked
        CheckBoxOpeningDistFromStartManual.Location = New Point(3, 6)
        CheckBoxOpeningDistFromStartManual.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningDistFromStartManual.Name = "CheckBoxOpeningDistFromStartManual"
        CheckBoxOpeningDistFromStartManual.Size = New Size(15, 14)
        CheckBoxOpeningDistFromStartManual.TabIndex = 6
        CheckBoxOpeningDistFromStartManual.UseVisualStyleBackColor = True
        '
        'LabelOpeningFrameLevel
        '
        LabelOpeningFrameLevel.Anchor = AnchorStyles.Left
        LabelOpeningFrameLevel.AutoSize = True
        LabelOpeningFrameLevel.Location = New Point(4, 19)
        LabelOpeningFrameLevel.MaximumSize = New Size(0, 13)
        LabelOpeningFrameLevel.Name = "LabelOpeningFrameLevel"
        LabelOpeningFrameLevel.Size = New Size(61, 13)
        LabelOpeningFrameLevel.TabIndex = 59
        LabelOpeningFrameLevel.Text = "Frame level"
        '
        'LabelOpeningFinalValue
        '
        LabelOpeningFinalValue.Anchor = AnchorStyles.Bottom
        LabelOpeningFinalValue.AutoSize = True
        LabelOpeningFinalValue.Location = New Point(138, 4)
        LabelOpeningFinalValue.Name = "LabelOpeningFinalValue"
        LabelOpeningFinalValue.Size = New Size(45, 13)
        LabelOpeningFinalValue.TabIndex = 76
        LabelOpeningFinalValue.Text = "In frame"
        '
        'TableLayoutPanel17
        '
        TableLayoutPanel17.Anchor = AnchorStyles.None
        TableLayoutPanel17.AutoSize = True
        TableLayoutPanel17.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel17.ColumnCount = 2
        TableLayoutPanel17.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel17.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel17.Controls.Add(TextBoxOpeningSillHeight, 1, 0)
        TableLayoutPanel17.Controls.Add(CheckBoxOpeningSillHeightManual, 0, 0)
        TableLayoutPanel17.Location = New Point(125, 62)
        TableLayoutPanel17.Margin = New Padding(0)
        TableLayoutPanel17.Name = "TableLayoutPanel17"
        TableLayoutPanel17.RowCount = 1
        TableLayoutPanel17.RowStyles.Add(New RowStyle())
        TableLayoutPanel17.Size = New Size(71, 26)
        TableLayoutPanel17.TabIndex = 71
        '
        'TextBoxOpeningSillHeight
        '
        TextBoxOpeningSillHeight.Anchor = AnchorStyles.None
        TextBoxOpeningSillHeight.BackColor = SystemColors.Window
        TextBoxOpeningSillHeight.GuiHardMetricMax = 10000R
        TextBoxOpeningSillHeight.GuiHardMetricMin = 0R
        TextBoxOpeningSillHeight.GuiImperialMin = 0R
        TextBoxOpeningSillHeight.GuiMetricMin = 0R
        TextBoxOpeningSillHeight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningSillHeight.GuiValue = 10.288333333333332R
        TextBoxOpeningSillHeight.Location = New Point(21, 3)
        TextBoxOpeningSillHeight.Name = "TextBoxOpeningSillHeight"
        TextBoxOpeningSillHeight.Size = New Size(47, 20)
        TextBoxOpeningSillHeight.TabIndex = 5
        TextBoxOpeningSillHeight.Text = "123,460"
        TextBoxOpeningSillHeight.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningSillHeightManual
        '
        CheckBoxOpeningSillHeightManual.Anchor = AnchorStyles.None
        CheckBoxOpeningSillHeightManual.AutoSize = True
        CheckBoxOpeningSillHeightManual.Checked = True
        CheckBoxOpeningSillHeightManual.CheckState = CheckState.Checked
        CheckBoxOpeningSillHeightManual.Location = New Point(3, 6)
        CheckBoxOpeningSillHeightManual.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningSillHeightManual.Name = "CheckBoxOpeningSillHeightManual"
        CheckBoxOpeningSillHeightManual.Size = New Size(15, 14)
        CheckBoxOpeningSillHeightManual.TabIndex = 6
        CheckBoxOpeningSillHeightManual.UseVisualStyleBackColor = True
        '
        'LabelOpeningSillHeight
        '
        LabelOpeningSillHeight.Anchor = AnchorStyles.Left
        LabelOpeningSillHeight.AutoSize = True
        LabelOpeningSillHeight.Location = New Point(4, 68)
        LabelOpeningSillHeight.Name = "LabelOpeningSillHeight"
        LabelOpeningSillHeight.Size = New Size(52, 13)
        LabelOpeningSillHeight.TabIndex = 1
        LabelOpeningSillHeight.Text = "Sill height"
        '
        'LabelOpeningHeadHeight
        '
        LabelOpeningHeadHeight.Anchor = AnchorStyles.Left
        LabelOpeningHeadHeight.AutoSize = True
        LabelOpeningHeadHeight.Location = New Point(4, 41)
        LabelOpeningHeadHeight.Name = "LabelOpeningHeadHeight"
        LabelOpeningHeadHeight.Size = New Size(65, 13)
        LabelOpeningHeadHeight.TabIndex = 0
        LabelOpeningHeadHeight.Text = "Head height"
        '
        'TableLayoutPanel7
        '
        TableLayoutPanel7.Anchor = AnchorStyles.None
        TableLayoutPanel7.AutoSize = True
        TableLayoutPanel7.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel7.ColumnCount = 2
        TableLayoutPanel7.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel7.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel7.Controls.Add(TextBoxOpeningHeadHeight, 1, 0)
        TableLayoutPanel7.Controls.Add(CheckBoxOpeningHeadHeightManual, 0, 0)
        TableLayoutPanel7.Location = New Point(125, 35)
        TableLayoutPanel7.Margin = New Padding(0)
        TableLayoutPanel7.Name = "TableLayoutPanel7"
        TableLayoutPanel7.RowCount = 1
        TableLayoutPanel7.RowStyles.Add(New RowStyle())
        TableLayoutPanel7.Size = New Size(71, 26)
        TableLayoutPanel7.TabIndex = 70
        '
        'TextBoxOpeningHeadHeight
        '
        TextBoxOpeningHeadHeight.Anchor = AnchorStyles.None
        TextBoxOpeningHeadHeight.BackColor = SystemColors.Window
        TextBoxOpeningHeadHeight.GuiHardMetricMax = 10000R
        TextBoxOpeningHeadHeight.GuiHardMetricMin = 1R
        TextBoxOpeningHeadHeight.GuiImperialMin = 10R
        TextBoxOpeningHeadHeight.GuiMetricMin = 35R
        TextBoxOpeningHeadHeight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningHeadHeight.GuiValue = 10.288333333333332R
        TextBoxOpeningHeadHeight.Location = New Point(21, 3)
        TextBoxOpeningHeadHeight.Name = "TextBoxOpeningHeadHeight"
        TextBoxOpeningHeadHeight.Size = New Size(47, 20)
        TextBoxOpeningHeadHeight.TabIndex = 5
        TextBoxOpeningHeadHeight.Text = "123,460"
        TextBoxOpeningHeadHeight.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningHeadHeightManual
        '
        CheckBoxOpeningHeadHeightManual.Anchor = AnchorStyles.None
        CheckBoxOpeningHeadHeightManual.AutoSize = True
        CheckBoxOpeningHeadHeightManual.Checked = True
        CheckBoxOpeningHeadHeightManual.CheckState = CheckState.Checked
        CheckBoxOpeningHeadHeightManual.Location = New Point(3, 6)
        CheckBoxOpeningHeadHeightManual.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningHeadHeightManual.Name = "CheckBoxOpeningHeadHeightManual"
        CheckBoxOpeningHeadHeightManual.Size = New Size(15, 14)
        CheckBoxOpeningHeadHeightManual.TabIndex = 6
        CheckBoxOpeningHeadHeightManual.UseVisualStyleBackColor = True
        '
        'LabelOpeningHeight
        '
        LabelOpeningHeight.Anchor = AnchorStyles.Left
        LabelOpeningHeight.AutoSize = True
        LabelOpeningHeight.Location = New Point(4, 149)
        LabelOpeningHeight.Name = "LabelOpeningHeight"
        LabelOpeningHeight.Size = New Size(79, 13)
        LabelOpeningHeight.TabIndex = 3
        LabelOpeningHeight.Text = "Opening height"
        '
        'TextBoxOpeningHeight
        '
        TextBoxOpeningHeight.Anchor = AnchorStyles.Right
        TextBoxOpeningHeight.BackColor = SystemColors.Control
        TextBoxOpeningHeight.GuiHardMetricMin = 1R
        TextBoxOpeningHeight.GuiImperialMin = 10R
        TextBoxOpeningHeight.GuiMetricMin = 35R
        TextBoxOpeningHeight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningHeight.GuiValue = 10.288333333333332R
        TextBoxOpeningHeight.Location = New Point(146, 146)
        TextBoxOpeningHeight.Name = "TextBoxOpeningHeight"
        TextBoxOpeningHeight.ReadOnly = True
        TextBoxOpeningHeight.Size = New Size(47, 20)
        TextBoxOpeningHeight.TabIndex = 73
        TextBoxOpeningHeight.Text = "123,460"
        TextBoxOpeningHeight.TextAlign = HorizontalAlignment.Right
        '
        'LabelOpeningWidth
        '
        LabelOpeningWidth.Anchor = AnchorStyles.Left
        LabelOpeningWidth.AutoSize = True
        LabelOpeningWidth.Location = New Point(4, 122)
        LabelOpeningWidth.Name = "LabelOpeningWidth"
        LabelOpeningWidth.Size = New Size(75, 13)
        LabelOpeningWidth.TabIndex = 2
        LabelOpeningWidth.Text = "Opening width"
        '
        'TableLayoutPanel18
        '
        TableLayoutPanel18.Anchor = AnchorStyles.None
        TableLayoutPanel18.AutoSize = True
        TableLayoutPanel18.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel18.ColumnCount = 2
        TableLayoutPanel18.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel18.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel18.Controls.Add(TextBoxOpeningWidth, 1, 0)
        TableLayoutPanel18.Controls.Add(CheckBoxOpeningWidthManual, 0, 0)
        TableLayoutPanel18.Location = New Point(125, 116)
        TableLayoutPanel18.Margin = New Padding(0)
        TableLayoutPanel18.Name = "TableLayoutPanel18"
        TableLayoutPanel18.RowCount = 1
        TableLayoutPanel18.RowStyles.Add(New RowStyle())
        TableLayoutPanel18.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanel18.Size = New Size(71, 26)
        TableLayoutPanel18.TabIndex = 72
        '
        'TextBoxOpeningWidth
        '
        TextBoxOpeningWidth.Anchor = AnchorStyles.None
        TextBoxOpeningWidth.BackColor = SystemColors.Window
        TextBoxOpeningWidth.GuiHardMetricMax = 10000R
        TextBoxOpeningWidth.GuiHardMetricMin = 1R
        TextBoxOpeningWidth.GuiImperialMin = 10R
        TextBoxOpeningWidth.GuiMetricMin = 35R
        TextBoxOpeningWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        TextBoxOpeningWidth.GuiValue = 10.288333333333332R
        TextBoxOpeningWidth.Location = New Point(21, 3)
        TextBoxOpeningWidth.Name = "TextBoxOpeningWidth"
        TextBoxOpeningWidth.Size = New Size(47, 20)
        TextBoxOpeningWidth.TabIndex = 5
        TextBoxOpeningWidth.Text = "123,460"
        TextBoxOpeningWidth.TextAlign = HorizontalAlignment.Right
        '
        'CheckBoxOpeningWidthManual
        '
        CheckBoxOpeningWidthManual.Anchor = AnchorStyles.None
        CheckBoxOpeningWidthManual.AutoSize = True
        CheckBoxOpeningWidthManual.Checked = True
        CheckBoxOpeningWidthManual.CheckState = CheckState.Checked
        CheckBoxOpeningWidthManual.Location = New Point(3, 6)
        CheckBoxOpeningWidthManual.Margin = New Padding(3, 3, 0, 3)
        CheckBoxOpeningWidthManual.Name = "CheckBoxOpeningWidthManual"
        CheckBoxOpeningWidthManual.Size = New Size(15, 14)
        CheckBoxOpeningWidthManual.TabIndex = 6
        CheckBoxOpeningWidthManual.UseVisualStyleBackColor = True
        '
        'LabelOpeningDistFromStart
        '
        LabelOpeningDistFromStart.Anchor = AnchorStyles.Left
        LabelOpeningDistFromStart.AutoSize = True
        LabelOpeningDistFromStart.Location = New Point(4, 89)
        LabelOpeningDistFromStart.MaximumSize = New Size(120, 0)
        LabelOpeningDistFromStart.Name = "LabelOpeningDistFromStart"
        LabelOpeningDistFromStart.Size = New Size(117, 26)
        LabelOpeningDistFromStart.TabIndex = 80
        LabelOpeningDistFromStart.Text = "Distance from left/start to opening center"
        '
        'TableLayoutPanelOpeningFromLevel
        '
        TableLayoutPanelOpeningFromLevel.AutoSize = True
        TableLayoutPanelOpeningFromLevel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelOpeningFromLevel.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanelOpeningFromLevel.ColumnCount = 1
        TableLayoutPanelOpeningFromLevel.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelOpeningFromLevel.Controls.Add(LabelOpeningFromLevel, 0, 0)
        TableLayoutPanelOpeningFromLevel.Controls.Add(LabelOpeningLevelFromLevel, 0, 1)
        TableLayoutPanelOpeningFromLevel.Controls.Add(TableLayoutPanel25, 0, 2)
        TableLayoutPanelOpeningFromLevel.Controls.Add(TableLayoutPanel26, 0, 3)
        TableLayoutPanelOpeningFromLevel.Location = New Point(200, 3)
        TableLayoutPanelOpeningFromLevel.Margin = New Padding(0, 3, 3, 3)
        TableLayoutPanelOpeningFromLevel.Name = "TableLayoutPanelOpeningFromLevel"
        TableLayoutPanelOpeningFromLevel.RowCount = 4
        TableLayoutPanelOpeningFromLevel.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanelOpeningFromLevel.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanelOpeningFromLevel.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningFromLevel.RowStyles.Add(New RowStyle(SizeType.Absolute, 26F))
        TableLayoutPanelOpeningFromLevel.Size = New Size(92, 89)
        TableLayoutPanelOpeningFromLevel.TabIndex = 59
        '
        'LabelOpeningFromLevel
        '
        LabelOpeningFromLevel.Anchor = AnchorStyles.Bottom
        LabelOpeningFromLevel.AutoSize = True
        LabelOpeningFromLevel.Location = New Point(4, 4)
        LabelOpeningFromLevel.Name = "LabelOpeningFromLevel"
        LabelOpeningFromLevel.Size = New Size(84, 13)
        LabelOpeningFromLevel.TabIndex = 62
        LabelOpeningFromLevel.Text = "From frame level"
        '
        'LabelOpeningLevelFromLevel
        '
        LabelOpeningLevelFromLevel.Anchor = AnchorStyles.None
        LabelOpeningLevelFromLevel.AutoSize = True
        LabelOpeningLevelFromLevel.Location = New Point(5, 19)
        LabelOpeningLevelFromLevel.MaximumSize = New Size(150, 13)
        LabelOpeningLevelFromLevel.Name = "LabelOpeningLevelFromLevel"
    End Sub

End Class
End Namespace
