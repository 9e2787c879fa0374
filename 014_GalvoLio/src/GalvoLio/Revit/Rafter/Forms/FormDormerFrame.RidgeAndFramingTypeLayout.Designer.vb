Imports Tallenex.Gui
Imports Tallenex.Mui.Forms

Namespace GalvoLio.Revit.Rafter.Forms
	Partial Friend Class FormDormerFrame
		Inherits MuiForm

		<System.Diagnostics.DebuggerStepThrough()>
		Private Sub InitializeComponentPart4()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDormerFrame))
            LabelOpeningLevelFromLevel.Size = New System.Drawing.Size(81, 13)
            LabelOpeningLevelFromLevel.TabIndex = 60
            LabelOpeningLevelFromLevel.Text = "Level from level"

            TableLayoutPanel25.Anchor = AnchorStyles.None
            TableLayoutPanel25.AutoSize = True
            TableLayoutPanel25.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel25.ColumnCount = 2
            TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel25.Controls.Add(Me.TextBoxOpeningHeadHeightFromLevel, 1, 0)
            TableLayoutPanel25.Controls.Add(Me.CheckBoxOpeningHeadHeightFromLevel, 0, 0)
            TableLayoutPanel25.Location = New System.Drawing.Point(10, 35)
            TableLayoutPanel25.Margin = New System.Windows.Forms.Padding(0)
            TableLayoutPanel25.Name = "TableLayoutPanel25"
            TableLayoutPanel25.RowCount = 1
            TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel25.Size = New System.Drawing.Size(71, 26)
            TableLayoutPanel25.TabIndex = 64

            TextBoxOpeningHeadHeightFromLevel.Anchor = AnchorStyles.None
            TextBoxOpeningHeadHeightFromLevel.BackColor = System.Drawing.SystemColors.Window
            TextBoxOpeningHeadHeightFromLevel.GuiUnitType = MyUnitType.Length
            TextBoxOpeningHeadHeightFromLevel.GuiValue = 10.288333333333332R
            TextBoxOpeningHeadHeightFromLevel.Location = New System.Drawing.Point(21, 3)
            TextBoxOpeningHeadHeightFromLevel.Name = "TextBoxOpeningHeadHeightFromLevel"
            TextBoxOpeningHeadHeightFromLevel.Size = New System.Drawing.Size(47, 20)
            TextBoxOpeningHeadHeightFromLevel.TabIndex = 5
            TextBoxOpeningHeadHeightFromLevel.Text = "123,460"
            TextBoxOpeningHeadHeightFromLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            CheckBoxOpeningHeadHeightFromLevel.Anchor = AnchorStyles.None
            CheckBoxOpeningHeadHeightFromLevel.AutoSize = True
            CheckBoxOpeningHeadHeightFromLevel.Location = New System.Drawing.Point(3, 6)
            CheckBoxOpeningHeadHeightFromLevel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
            CheckBoxOpeningHeadHeightFromLevel.Name = "CheckBoxOpeningHeadHeightFromLevel"
            CheckBoxOpeningHeadHeightFromLevel.Size = New System.Drawing.Size(15, 14)
            CheckBoxOpeningHeadHeightFromLevel.TabIndex = 6
            CheckBoxOpeningHeadHeightFromLevel.UseVisualStyleBackColor = True

            TableLayoutPanel26.Anchor = AnchorStyles.None
            TableLayoutPanel26.AutoSize = True
            TableLayoutPanel26.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel26.ColumnCount = 2
            TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel26.Controls.Add(Me.TextBoxOpeningSillHeightFromLevel, 1, 0)
            TableLayoutPanel26.Controls.Add(Me.CheckBoxOpeningSillHeightFromLevel, 0, 0)
            TableLayoutPanel26.Location = New System.Drawing.Point(10, 62)
            TableLayoutPanel26.Margin = New System.Windows.Forms.Padding(0)
            TableLayoutPanel26.Name = "TableLayoutPanel26"
            TableLayoutPanel26.RowCount = 1
            TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel26.Size = New System.Drawing.Size(71, 26)
            TableLayoutPanel26.TabIndex = 65

            TextBoxOpeningSillHeightFromLevel.Anchor = AnchorStyles.None
            TextBoxOpeningSillHeightFromLevel.BackColor = System.Drawing.SystemColors.Window
            TextBoxOpeningSillHeightFromLevel.GuiUnitType = MyUnitType.Length
            TextBoxOpeningSillHeightFromLevel.GuiValue = 10.288333333333332R
            TextBoxOpeningSillHeightFromLevel.Location = New System.Drawing.Point(21, 3)
            TextBoxOpeningSillHeightFromLevel.Name = "TextBoxOpeningSillHeightFromLevel"
            TextBoxOpeningSillHeightFromLevel.Size = New System.Drawing.Size(47, 20)
            TextBoxOpeningSillHeightFromLevel.TabIndex = 5
            TextBoxOpeningSillHeightFromLevel.Text = "123,460"
            TextBoxOpeningSillHeightFromLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            CheckBoxOpeningSillHeightFromLevel.Anchor = AnchorStyles.None
            CheckBoxOpeningSillHeightFromLevel.AutoSize = True
            CheckBoxOpeningSillHeightFromLevel.Location = New System.Drawing.Point(3, 6)
            CheckBoxOpeningSillHeightFromLevel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
            CheckBoxOpeningSillHeightFromLevel.Name = "CheckBoxOpeningSillHeightFromLevel"
            CheckBoxOpeningSillHeightFromLevel.Size = New System.Drawing.Size(15, 14)
            CheckBoxOpeningSillHeightFromLevel.TabIndex = 6
            CheckBoxOpeningSillHeightFromLevel.UseVisualStyleBackColor = True

            TableLayoutPanel22.AutoSize = True
            TableLayoutPanel22.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel22.ColumnCount = 5
            TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Absolute, 20.0!))
            TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel22.Controls.Add(Me.RadioButtonOpeningTypeNone, 0, 0)
            TableLayoutPanel22.Controls.Add(Me.RadioButtonOpeningTypeWindow, 1, 0)
            TableLayoutPanel22.Controls.Add(Me.RadioButtonOpeningTypeDoor, 2, 0)
            TableLayoutPanel22.Controls.Add(Me.ButtonOpeningPick, 4, 0)
            TableLayoutPanel22.Location = New System.Drawing.Point(3, 3)
            TableLayoutPanel22.Name = "TableLayoutPanel22"
            TableLayoutPanel22.RowCount = 1
            TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel22.Size = New System.Drawing.Size(358, 26)
            TableLayoutPanel22.TabIndex = 2

            RadioButtonOpeningTypeNone.Anchor = AnchorStyles.Left
            RadioButtonOpeningTypeNone.AutoSize = True
            RadioButtonOpeningTypeNone.Location = New System.Drawing.Point(3, 4)
            RadioButtonOpeningTypeNone.Name = "RadioButtonOpeningTypeNone"
            RadioButtonOpeningTypeNone.Size = New System.Drawing.Size(80, 17)
            RadioButtonOpeningTypeNone.TabIndex = 0
            RadioButtonOpeningTypeNone.TabStop = True
            RadioButtonOpeningTypeNone.Text = "No opening"
            RadioButtonOpeningTypeNone.UseVisualStyleBackColor = True

            RadioButtonOpeningTypeWindow.Anchor = AnchorStyles.Left
            RadioButtonOpeningTypeWindow.AutoSize = True
            RadioButtonOpeningTypeWindow.Location = New System.Drawing.Point(89, 4)
            RadioButtonOpeningTypeWindow.Name = "RadioButtonOpeningTypeWindow"
            RadioButtonOpeningTypeWindow.Size = New System.Drawing.Size(64, 17)
            RadioButtonOpeningTypeWindow.TabIndex = 1
            RadioButtonOpeningTypeWindow.TabStop = True
            RadioButtonOpeningTypeWindow.Text = "Window"
            RadioButtonOpeningTypeWindow.UseVisualStyleBackColor = True

            RadioButtonOpeningTypeDoor.Anchor = AnchorStyles.Left
            RadioButtonOpeningTypeDoor.AutoSize = True
            RadioButtonOpeningTypeDoor.Location = New System.Drawing.Point(159, 4)
            RadioButtonOpeningTypeDoor.Name = "RadioButtonOpeningTypeDoor"
            RadioButtonOpeningTypeDoor.Size = New System.Drawing.Size(48, 17)
            RadioButtonOpeningTypeDoor.TabIndex = 2
            RadioButtonOpeningTypeDoor.TabStop = True
            RadioButtonOpeningTypeDoor.Text = "Door"
            RadioButtonOpeningTypeDoor.UseVisualStyleBackColor = True

            ButtonOpeningPick.Anchor = AnchorStyles.None
            ButtonOpeningPick.AutoSize = True
            ButtonOpeningPick.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ButtonOpeningPick.Location = New System.Drawing.Point(233, 3)
            ButtonOpeningPick.MaximumSize = New System.Drawing.Size(0, 20)
            ButtonOpeningPick.Name = "ButtonOpeningPick"
            ButtonOpeningPick.Size = New System.Drawing.Size(122, 20)
            ButtonOpeningPick.TabIndex = 58
            ButtonOpeningPick.Text = "Pick window or door..."
            ButtonOpeningPick.UseVisualStyleBackColor = True

            TabPageRidge.Controls.Add(Me.GroupBoxRidgePosition)
            TabPageRidge.Location = New System.Drawing.Point(4, 22)
            TabPageRidge.Name = "TabPageRidge"
            TabPageRidge.Padding = New System.Windows.Forms.Padding(3)
            TabPageRidge.Size = New System.Drawing.Size(530, 525)
            TabPageRidge.TabIndex = 2
            TabPageRidge.Text = "Ridge position"
            TabPageRidge.UseVisualStyleBackColor = True

            GroupBoxRidgePosition.AutoSize = True
            GroupBoxRidgePosition.AutoSizeMode = AutoSizeMode.GrowAndShrink
            GroupBoxRidgePosition.Controls.Add(Me.TableLayoutPanel27)
            GroupBoxRidgePosition.Location = New System.Drawing.Point(6, 6)
            GroupBoxRidgePosition.Name = "GroupBoxRidgePosition"
            GroupBoxRidgePosition.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
            GroupBoxRidgePosition.Size = New System.Drawing.Size(291, 197)
            GroupBoxRidgePosition.TabIndex = 67
            GroupBoxRidgePosition.TabStop = False
            GroupBoxRidgePosition.Text = "Ridge position"

            TableLayoutPanel27.AutoSize = True
            TableLayoutPanel27.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel27.ColumnCount = 1
            TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel27.Controls.Add(Me.TableLayoutPanel9, 0, 0)
            TableLayoutPanel27.Controls.Add(Me.TableLayoutPanel19, 0, 2)
            TableLayoutPanel27.Controls.Add(Me.TableLayoutPanel31, 0, 1)
            TableLayoutPanel27.Location = New System.Drawing.Point(6, 19)
            TableLayoutPanel27.Name = "TableLayoutPanel27"
            TableLayoutPanel27.RowCount = 3
            TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel27.Size = New System.Drawing.Size(279, 162)
            TableLayoutPanel27.TabIndex = 70

            TableLayoutPanel9.AutoSize = True
            TableLayoutPanel9.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel9.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
            TableLayoutPanel9.ColumnCount = 4
            TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel9.Controls.Add(Me.LabelSetRidgeTop, 0, 1)
            TableLayoutPanel9.Controls.Add(Me.LabelSetRidgeBottom, 0, 2)
            TableLayoutPanel9.Controls.Add(Me.LabelSetRidge, 1, 0)
            TableLayoutPanel9.Controls.Add(Me.CheckBoxSetRidgeTop, 1, 1)
            TableLayoutPanel9.Controls.Add(Me.CheckBoxSetRidgeBottom, 1, 2)
            TableLayoutPanel9.Controls.Add(Me.TextBoxSetRidgeTopDist, 2, 1)
            TableLayoutPanel9.Controls.Add(Me.TextBoxSetRidgeBottomDist, 2, 2)
            TableLayoutPanel9.Controls.Add(Me.ButtonFramePickSetRidgeTop, 3, 1)
            TableLayoutPanel9.Controls.Add(Me.ButtonFramePickSetRidgeBottom, 3, 2)
            TableLayoutPanel9.Controls.Add(Me.LabelSetRidgeDist, 2, 0)
            TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
            TableLayoutPanel9.Name = "TableLayoutPanel9"
            TableLayoutPanel9.RowCount = 3
            TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel9.Size = New System.Drawing.Size(273, 69)
            TableLayoutPanel9.TabIndex = 66

            LabelSetRidgeTop.Anchor = AnchorStyles.Left
            LabelSetRidgeTop.AutoSize = True
            LabelSetRidgeTop.Location = New System.Drawing.Point(4, 21)
            LabelSetRidgeTop.Name = "LabelSetRidgeTop"
            LabelSetRidgeTop.Size = New System.Drawing.Size(26, 13)
            LabelSetRidgeTop.TabIndex = 0
            LabelSetRidgeTop.Text = "Top"

            LabelSetRidgeBottom.Anchor = AnchorStyles.Left
            LabelSetRidgeBottom.AutoSize = True
            LabelSetRidgeBottom.Location = New System.Drawing.Point(4, 48)
            LabelSetRidgeBottom.Name = "LabelSetRidgeBottom"
            LabelSetRidgeBottom.Size = New System.Drawing.Size(40, 13)
            LabelSetRidgeBottom.TabIndex = 1
            LabelSetRidgeBottom.Text = "Bottom"

            LabelSetRidge.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            LabelSetRidge.AutoSize = True
            LabelSetRidge.Location = New System.Drawing.Point(51, 1)
            LabelSetRidge.Name = "LabelSetRidge"
            LabelSetRidge.Size = New System.Drawing.Size(68, 13)
            LabelSetRidge.TabIndex = 2
            LabelSetRidge.Text = "Set ridge"
            LabelSetRidge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

            CheckBoxSetRidgeTop.Anchor = AnchorStyles.None
            CheckBoxSetRidgeTop.AutoSize = True
            CheckBoxSetRidgeTop.Location = New System.Drawing.Point(51, 19)
            CheckBoxSetRidgeTop.Name = "CheckBoxSetRidgeTop"
            CheckBoxSetRidgeTop.Size = New System.Drawing.Size(68, 17)
            CheckBoxSetRidgeTop.TabIndex = 64
            CheckBoxSetRidgeTop.Text = "Set ridge"
            CheckBoxSetRidgeTop.UseVisualStyleBackColor = True

            CheckBoxSetRidgeBottom.Anchor = AnchorStyles.None
            CheckBoxSetRidgeBottom.AutoSize = True
            CheckBoxSetRidgeBottom.Location = New System.Drawing.Point(51, 46)
            CheckBoxSetRidgeBottom.Name = "CheckBoxSetRidgeBottom"
            CheckBoxSetRidgeBottom.Size = New System.Drawing.Size(68, 17)
            CheckBoxSetRidgeBottom.TabIndex = 65
            CheckBoxSetRidgeBottom.Text = "Set ridge"
            CheckBoxSetRidgeBottom.UseVisualStyleBackColor = True

            TextBoxSetRidgeTopDist.BackColor = System.Drawing.SystemColors.Window
            TextBoxSetRidgeTopDist.GuiHardMetricMin = 0.0R
            TextBoxSetRidgeTopDist.GuiUnitType = MyUnitType.Length
            TextBoxSetRidgeTopDist.GuiValue = 10.288333333333332R
            TextBoxSetRidgeTopDist.Location = New System.Drawing.Point(126, 18)
            TextBoxSetRidgeTopDist.Name = "TextBoxSetRidgeTopDist"
            TextBoxSetRidgeTopDist.Size = New System.Drawing.Size(47, 20)
            TextBoxSetRidgeTopDist.TabIndex = 5
            TextBoxSetRidgeTopDist.Text = "123,460"
            TextBoxSetRidgeTopDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            TextBoxSetRidgeBottomDist.BackColor = System.Drawing.SystemColors.Window
            TextBoxSetRidgeBottomDist.GuiHardMetricMin = 0.0R
            TextBoxSetRidgeBottomDist.GuiUnitType = MyUnitType.Length
            TextBoxSetRidgeBottomDist.GuiValue = 10.288333333333332R
            TextBoxSetRidgeBottomDist.Location = New System.Drawing.Point(126, 45)
            TextBoxSetRidgeBottomDist.Name = "TextBoxSetRidgeBottomDist"
            TextBoxSetRidgeBottomDist.Size = New System.Drawing.Size(47, 20)
            TextBoxSetRidgeBottomDist.TabIndex = 5
            TextBoxSetRidgeBottomDist.Text = "123,460"
            TextBoxSetRidgeBottomDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            ButtonFramePickSetRidgeTop.AutoSize = True
            ButtonFramePickSetRidgeTop.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ButtonFramePickSetRidgeTop.Location = New System.Drawing.Point(180, 18)
            ButtonFramePickSetRidgeTop.MaximumSize = New System.Drawing.Size(0, 20)
            ButtonFramePickSetRidgeTop.MuiName = "ButtonPickRafter"
            ButtonFramePickSetRidgeTop.Name = "ButtonFramePickSetRidgeTop"
            ButtonFramePickSetRidgeTop.Size = New System.Drawing.Size(74, 20)
            ButtonFramePickSetRidgeTop.TabIndex = 68
            ButtonFramePickSetRidgeTop.Text = "Pick rafter..."
            ButtonFramePickSetRidgeTop.UseVisualStyleBackColor = True

            ButtonFramePickSetRidgeBottom.AutoSize = True
            ButtonFramePickSetRidgeBottom.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ButtonFramePickSetRidgeBottom.Location = New System.Drawing.Point(180, 45)
            ButtonFramePickSetRidgeBottom.MaximumSize = New System.Drawing.Size(0, 20)
            ButtonFramePickSetRidgeBottom.MuiName = "ButtonPickRafter"
            ButtonFramePickSetRidgeBottom.Name = "ButtonFramePickSetRidgeBottom"
            ButtonFramePickSetRidgeBottom.Size = New System.Drawing.Size(74, 20)
            ButtonFramePickSetRidgeBottom.TabIndex = 69
            ButtonFramePickSetRidgeBottom.Text = "Pick rafter..."
            ButtonFramePickSetRidgeBottom.UseVisualStyleBackColor = True

            LabelSetRidgeDist.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            LabelSetRidgeDist.AutoSize = True
            TableLayoutPanel9.SetColumnSpan(Me.LabelSetRidgeDist, 2)
            LabelSetRidgeDist.Location = New System.Drawing.Point(126, 1)
            LabelSetRidgeDist.Name = "LabelSetRidgeDist"
            LabelSetRidgeDist.Size = New System.Drawing.Size(143, 13)
            LabelSetRidgeDist.TabIndex = 66
            LabelSetRidgeDist.Text = "Ridge distance from start/left"
            LabelSetRidgeDist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

            TableLayoutPanel19.AutoSize = True
            TableLayoutPanel19.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel19.ColumnCount = 2
            TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel19.Controls.Add(Me.TextBoxTopRidgeCenterOffset, 1, 1)
            TableLayoutPanel19.Controls.Add(Me.TextBoxTopRidgeB, 1, 0)
            TableLayoutPanel19.Controls.Add(Me.LabelTopRidgeB, 0, 0)
            TableLayoutPanel19.Controls.Add(Me.LabelTopRidgeCenterOffset, 0, 1)
            TableLayoutPanel19.Location = New System.Drawing.Point(3, 110)
            TableLayoutPanel19.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
            TableLayoutPanel19.Name = "TableLayoutPanel19"
            TableLayoutPanel19.RowCount = 2
            TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel19.Size = New System.Drawing.Size(164, 52)
            TableLayoutPanel19.TabIndex = 69

            TextBoxTopRidgeCenterOffset.Anchor = AnchorStyles.Left
            TextBoxTopRidgeCenterOffset.BackColor = System.Drawing.SystemColors.Window
            TextBoxTopRidgeCenterOffset.GuiUnitType = MyUnitType.Length
            TextBoxTopRidgeCenterOffset.GuiValue = 8.3333333333333339R
            TextBoxTopRidgeCenterOffset.Location = New System.Drawing.Point(119, 29)
            TextBoxTopRidgeCenterOffset.Name = "TextBoxTopRidgeCenterOffset"
            TextBoxTopRidgeCenterOffset.Size = New System.Drawing.Size(42, 20)
            TextBoxTopRidgeCenterOffset.TabIndex = 70
            TextBoxTopRidgeCenterOffset.Text = "100,000"
            TextBoxTopRidgeCenterOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            TextBoxTopRidgeB.Anchor = AnchorStyles.Left
            TextBoxTopRidgeB.BackColor = System.Drawing.SystemColors.Window
            TextBoxTopRidgeB.GuiHardMetricMax = 10000.0R
            TextBoxTopRidgeB.GuiHardMetricMin = 0.0R
            TextBoxTopRidgeB.GuiUnitType = MyUnitType.Length
            TextBoxTopRidgeB.GuiValue = 8.3333333333333339R
            TextBoxTopRidgeB.Location = New System.Drawing.Point(119, 3)
            TextBoxTopRidgeB.Name = "TextBoxTopRidgeB"
            TextBoxTopRidgeB.Size = New System.Drawing.Size(42, 20)
            TextBoxTopRidgeB.TabIndex = 69
            TextBoxTopRidgeB.Text = "100,000"
            TextBoxTopRidgeB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            LabelTopRidgeB.Anchor = AnchorStyles.Left
            LabelTopRidgeB.AutoSize = True
            LabelTopRidgeB.Location = New System.Drawing.Point(3, 6)
            LabelTopRidgeB.Name = "LabelTopRidgeB"
            LabelTopRidgeB.Size = New System.Drawing.Size(90, 13)
            LabelTopRidgeB.TabIndex = 67
            LabelTopRidgeB.Text = "Top ridge beam b"

            LabelTopRidgeCenterOffset.Anchor = AnchorStyles.Left
            LabelTopRidgeCenterOffset.AutoSize = True
            LabelTopRidgeCenterOffset.Location = New System.Drawing.Point(3, 32)
            LabelTopRidgeCenterOffset.Name = "LabelTopRidgeCenterOffset"
            LabelTopRidgeCenterOffset.Size = New System.Drawing.Size(110, 13)
            LabelTopRidgeCenterOffset.TabIndex = 68
            LabelTopRidgeCenterOffset.Text = "Top ridge beam offset"

            TableLayoutPanel31.AutoSize = True
            TableLayoutPanel31.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel31.ColumnCount = 7
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Absolute, 5.0!))
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Absolute, 5.0!))
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel31.Controls.Add(Me.LabelTopRafter, 0, 0)
            TableLayoutPanel31.Controls.Add(Me.TextBoxTopRafterH, 6, 0)
            TableLayoutPanel31.Controls.Add(Me.LabelTopRafterH, 5, 0)
            TableLayoutPanel31.Controls.Add(Me.TextBoxTopRafterB, 3, 0)
            TableLayoutPanel31.Controls.Add(Me.LabelTopRafterB, 2, 0)
            TableLayoutPanel31.Location = New System.Drawing.Point(3, 78)
            TableLayoutPanel31.Name = "TableLayoutPanel31"
            TableLayoutPanel31.RowCount = 1
            TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(SizeType.Percent, 100.0!))
            TableLayoutPanel31.Size = New System.Drawing.Size(221, 26)
            TableLayoutPanel31.TabIndex = 59

            LabelTopRafter.Anchor = AnchorStyles.Left
            LabelTopRafter.AutoSize = True
            LabelTopRafter.Location = New System.Drawing.Point(3, 6)
            LabelTopRafter.Name = "LabelTopRafter"
            LabelTopRafter.Size = New System.Drawing.Size(56, 13)
            LabelTopRafter.TabIndex = 50
            LabelTopRafter.Text = "Top rafter:"

            TextBoxTopRafterH.Anchor = AnchorStyles.Left
            TextBoxTopRafterH.BackColor = System.Drawing.SystemColors.Window
            TextBoxTopRafterH.GuiHardMetricMax = 10000.0R
            TextBoxTopRafterH.GuiHardMetricMin = 0.0R
            TextBoxTopRafterH.GuiUnitType = MyUnitType.Length
            TextBoxTopRafterH.GuiValue = 8.3333333333333339R
            TextBoxTopRafterH.Location = New System.Drawing.Point(176, 3)
            TextBoxTopRafterH.Name = "TextBoxTopRafterH"
            TextBoxTopRafterH.Size = New System.Drawing.Size(42, 20)
            TextBoxTopRafterH.TabIndex = 2
            TextBoxTopRafterH.Text = "100,000"
            TextBoxTopRafterH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            LabelTopRafterH.Anchor = AnchorStyles.Right
            LabelTopRafterH.AutoSize = True
            LabelTopRafterH.Location = New System.Drawing.Point(142, 6)
            LabelTopRafterH.MuiName = "LabelH"
            LabelTopRafterH.Name = "LabelTopRafterH"
            LabelTopRafterH.Size = New System.Drawing.Size(28, 13)
            LabelTopRafterH.TabIndex = 49
            LabelTopRafterH.Text = "Depth (h, d)"

            TextBoxTopRafterB.Anchor = AnchorStyles.Left
            TextBoxTopRafterB.BackColor = System.Drawing.SystemColors.Window
            TextBoxTopRafterB.GuiHardMetricMax = 10000.0R
            TextBoxTopRafterB.GuiHardMetricMin = 0.0R
            TextBoxTopRafterB.GuiUnitType = MyUnitType.Length
            TextBoxTopRafterB.GuiValue = 8.3333333333333339R
            TextBoxTopRafterB.Location = New System.Drawing.Point(89, 3)
            TextBoxTopRafterB.Name = "TextBoxTopRafterB"
            TextBoxTopRafterB.Size = New System.Drawing.Size(42, 20)
            TextBoxTopRafterB.TabIndex = 1
            TextBoxTopRafterB.Text = "100,000"
            TextBoxTopRafterB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            LabelTopRafterB.Anchor = AnchorStyles.Right
            LabelTopRafterB.AutoSize = True
            LabelTopRafterB.Location = New System.Drawing.Point(70, 6)
            LabelTopRafterB.MuiName = "LabelB"
            LabelTopRafterB.Name = "LabelTopRafterB"
            LabelTopRafterB.Size = New System.Drawing.Size(13, 13)
            LabelTopRafterB.TabIndex = 47
            LabelTopRafterB.Text = "b"

            TabPageFramingConfiguration.Controls.Add(Me.TableLayoutPanel5)
            TabPageFramingConfiguration.Location = New System.Drawing.Point(4, 22)
            TabPageFramingConfiguration.Name = "TabPageFramingConfiguration"
            TabPageFramingConfiguration.Padding = New System.Windows.Forms.Padding(3)
            TabPageFramingConfiguration.Size = New System.Drawing.Size(530, 525)
            TabPageFramingConfiguration.TabIndex = 3
            TabPageFramingConfiguration.Text = "Framing configuration"
            TabPageFramingConfiguration.UseVisualStyleBackColor = True

            TableLayoutPanel5.AutoSize = True
            TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel5.ColumnCount = 2
            TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel5.Controls.Add(Me.GroupBoxFramingType, 0, 0)
            TableLayoutPanel5.Controls.Add(Me.GroupBoxFrameMembersConfiguration, 1, 1)
            TableLayoutPanel5.Controls.Add(Me.GroupBoxFramingConfiguration, 1, 0)
            TableLayoutPanel5.Controls.Add(Me.GroupBoxFramingJustification, 0, 2)
            TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
            TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
            TableLayoutPanel5.Name = "TableLayoutPanel5"
            TableLayoutPanel5.RowCount = 3
            TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel5.Size = New System.Drawing.Size(509, 434)
            TableLayoutPanel5.TabIndex = 59

            GroupBoxFramingType.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
            GroupBoxFramingType.AutoSize = True
            GroupBoxFramingType.AutoSizeMode = AutoSizeMode.GrowAndShrink
            GroupBoxFramingType.Controls.Add(Me.TableLayoutPanelFramingTypeImage)
            GroupBoxFramingType.Location = New System.Drawing.Point(3, 3)
            GroupBoxFramingType.Name = "GroupBoxFramingType"
            GroupBoxFramingType.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
            TableLayoutPanel5.SetRowSpan(Me.GroupBoxFramingType, 2)
            GroupBoxFramingType.Size = New System.Drawing.Size(190, 293)
            GroupBoxFramingType.TabIndex = 62
            GroupBoxFramingType.TabStop = False
            GroupBoxFramingType.Text = "Framing type"

            TableLayoutPanelFramingTypeImage.AutoSize = True
            TableLayoutPanelFramingTypeImage.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanelFramingTypeImage.ColumnCount = 3
            TableLayoutPanelFramingTypeImage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanelFramingTypeImage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100.0!))
            TableLayoutPanelFramingTypeImage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanelFramingTypeImage.Controls.Add(Me.TableLayoutPanel6, 1, 1)
            TableLayoutPanelFramingTypeImage.Controls.Add(Me.PictureBoxFramingType, 0, 0)
            TableLayoutPanelFramingTypeImage.Controls.Add(Me.ButtonFramingTypeLess, 0, 1)
            TableLayoutPanelFramingTypeImage.Controls.Add(Me.ButtonFramingTypeMore, 2, 1)
            TableLayoutPanelFramingTypeImage.Location = New System.Drawing.Point(6, 19)
            TableLayoutPanelFramingTypeImage.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
            TableLayoutPanelFramingTypeImage.Name = "TableLayoutPanelFramingTypeImage"
            TableLayoutPanelFramingTypeImage.RowCount = 2
            TableLayoutPanelFramingTypeImage.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanelFramingTypeImage.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanelFramingTypeImage.Size = New System.Drawing.Size(178, 244)
            TableLayoutPanelFramingTypeImage.TabIndex = 61

            TableLayoutPanel6.Anchor = AnchorStyles.None
            TableLayoutPanel6.AutoSize = True
            TableLayoutPanel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel6.ColumnCount = 2
            TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel6.Controls.Add(Me.TextBoxFramingType, 0, 0)
            TableLayoutPanel6.Controls.Add(Me.LabelFramingType, 1, 0)
            TableLayoutPanel6.Location = New System.Drawing.Point(56, 218)
            TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
            TableLayoutPanel6.Name = "TableLayoutPanel6"
            TableLayoutPanel6.RowCount = 1
            TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel6.Size = New System.Drawing.Size(66, 26)
            TableLayoutPanel6.TabIndex = 63

            TextBoxFramingType.BackColor = System.Drawing.SystemColors.Control
            TextBoxFramingType.GuiHardMetricMax = 2.0R
            TextBoxFramingType.GuiHardMetricMin = 0.0R
            TextBoxFramingType.GuiUnitType = MyUnitType.NumberInt
            TextBoxFramingType.GuiValue = 0.0R
            TextBoxFramingType.Location = New System.Drawing.Point(3, 3)
            TextBoxFramingType.Name = "TextBoxFramingType"
            TextBoxFramingType.ReadOnly = True
            TextBoxFramingType.Size = New System.Drawing.Size(20, 20)
            TextBoxFramingType.TabIndex = 2
            TextBoxFramingType.Text = "0"
            TextBoxFramingType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            TextBoxFramingType.Visible = False

            LabelFramingType.Anchor = AnchorStyles.None
            LabelFramingType.AutoSize = True
            LabelFramingType.Location = New System.Drawing.Point(29, 6)
            LabelFramingType.MuiVariant = "Panel"
            LabelFramingType.Name = "LabelFramingType"
            LabelFramingType.Size = New System.Drawing.Size(34, 13)
            LabelFramingType.TabIndex = 63
            LabelFramingType.Text = "Panel"

            PictureBoxFramingType.Anchor = AnchorStyles.Top
            PictureBoxFramingType.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
            TableLayoutPanelFramingTypeImage.SetColumnSpan(Me.PictureBoxFramingType, 3)
            PictureBoxFramingType.Image = CType(resources.GetObject("PictureBoxFramingType.Image"), System.Drawing.Image)
            PictureBoxFramingType.Location = New System.Drawing.Point(3, 3)
            PictureBoxFramingType.Name = "PictureBoxFramingType"
            PictureBoxFramingType.Padding = New System.Windows.Forms.Padding(1)
            PictureBoxFramingType.Size = New System.Drawing.Size(172, 212)
            PictureBoxFramingType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            PictureBoxFramingType.TabIndex = 60
            PictureBoxFramingType.TabStop = False

            ButtonFramingTypeLess.Anchor = AnchorStyles.Left
            ButtonFramingTypeLess.AutoSize = True
            ButtonFramingTypeLess.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ButtonFramingTypeLess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ButtonFramingTypeLess.Location = New System.Drawing.Point(3, 221)
            ButtonFramingTypeLess.MaximumSize = New System.Drawing.Size(0, 20)
            ButtonFramingTypeLess.Name = "ButtonFramingTypeLess"
            ButtonFramingTypeLess.Size = New System.Drawing.Size(24, 20)
            ButtonFramingTypeLess.TabIndex = 0
            ButtonFramingTypeLess.Text = "<"
            ButtonFramingTypeLess.UseVisualStyleBackColor = True

            ButtonFramingTypeMore.Anchor = AnchorStyles.Right
            ButtonFramingTypeMore.AutoSize = True
            ButtonFramingTypeMore.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ButtonFramingTypeMore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ButtonFramingTypeMore.Location = New System.Drawing.Point(151, 221)
            ButtonFramingTypeMore.MaximumSize = New System.Drawing.Size(0, 20)
            ButtonFramingTypeMore.Name = "ButtonFramingTypeMore"
            ButtonFramingTypeMore.Size = New System.Drawing.Size(24, 20)
            ButtonFramingTypeMore.TabIndex = 1
            ButtonFramingTypeMore.Text = ">"
            ButtonFramingTypeMore.UseVisualStyleBackColor = True

            GroupBoxFrameMembersConfiguration.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            GroupBoxFrameMembersConfiguration.AutoSize = True
            GroupBoxFrameMembersConfiguration.AutoSizeMode = AutoSizeMode.GrowAndShrink
            GroupBoxFrameMembersConfiguration.Controls.Add(Me.TableLayoutPanel12)
            GroupBoxFrameMembersConfiguration.Location = New System.Drawing.Point(199, 114)
            GroupBoxFrameMembersConfiguration.Name = "GroupBoxFrameMembersConfiguration"
            GroupBoxFrameMembersConfiguration.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
            GroupBoxFrameMembersConfiguration.Size = New System.Drawing.Size(307, 182)
            GroupBoxFrameMembersConfiguration.TabIndex = 61
            GroupBoxFrameMembersConfiguration.TabStop = False
            GroupBoxFrameMembersConfiguration.Text = "Frame members configuration"

            TableLayoutPanel12.AutoSize = True
            TableLayoutPanel12.AutoSizeMode = AutoSizeMode.GrowAndShrink
            TableLayoutPanel12.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
            TableLayoutPanel12.ColumnCount = 4
            TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            TableLayoutPanel12.Controls.Add(Me.LabelFrameMembersQuantity, 3, 0)
            TableLayoutPanel12.Controls.Add(Me.LabelBottomPlate, 0, 5)
            TableLayoutPanel12.Controls.Add(Me.LabelVerticalStudSpacing, 0, 1)
            TableLayoutPanel12.Controls.Add(Me.LabelFrameDepth, 0, 2)
            TableLayoutPanel12.Controls.Add(Me.LabelVerticalStud, 0, 3)
            TableLayoutPanel12.Controls.Add(Me.LabelTopPlate, 0, 4)
            TableLayoutPanel12.Controls.Add(Me.TextBoxVerticalStudSpacing, 1, 1)
            TableLayoutPanel12.Controls.Add(Me.TextBoxVerticalStudWidth, 1, 3)
            TableLayoutPanel12.Controls.Add(Me.TextBoxTopPlateWidth, 1, 4)
            TableLayoutPanel12.Controls.Add(Me.TextBoxBottomPlateWidth, 1, 5)
            TableLayoutPanel12.Controls.Add(Me.LabelFrameMembersWidth, 1, 0)
            TableLayoutPanel12.Controls.Add(Me.LabelFrameMembersDepth, 2, 0)
            TableLayoutPanel12.Controls.Add(Me.TextBoxFrameDepth, 2, 2)
            TableLayoutPanel12.Controls.Add(Me.TextBoxVerticalStudDepth, 2, 3)
            TableLayoutPanel12.Controls.Add(Me.TextBoxTopPlateDepth, 2, 4)
            TableLayoutPanel12.Controls.Add(Me.TextBoxBottomPlateDepth, 2, 5)
            TableLayoutPanel12.Controls.Add(Me.TextBoxTopPlateQuantity, 3, 4)
            TableLayoutPanel12.Controls.Add(Me.TextBoxBottomPlateQuantity, 3, 5)
            TableLayoutPanel12.Controls.Add(Me.LabelVerticalStudQuantityAuto, 3, 3)
            TableLayoutPanel12.Location = New System.Drawing.Point(6, 19)
            TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
            TableLayoutPanel12.Name = "TableLayoutPanel12"
            TableLayoutPanel12.RowCount = 6
            TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
            TableLayoutPanel12.Size = New System.Drawing.Size(295, 150)
            TableLayoutPanel12.TabIndex = 59

            LabelFrameMembersQuantity.Anchor = AnchorStyles.None
            LabelFrameMembersQuantity.AutoSize = True
            LabelFrameMembersQuantity.Location = New System.Drawing.Point(245, 1)
            LabelFrameMembersQuantity.Name = "LabelFrameMembersQuantity"
            LabelFrameMembersQuantity.Size = New System.Drawing.Size(46, 13)
            LabelFrameMembersQuantity.TabIndex = 75
            LabelFrameMembersQuantity.Text = "Quantity"

            LabelBottomPlate.Anchor = AnchorStyles.Left
            LabelBottomPlate.AutoSize = True
            LabelBottomPlate.Location = New System.Drawing.Point(4, 129)
            LabelBottomPlate.Name = "LabelBottomPlate"
            LabelBottomPlate.Size = New System.Drawing.Size(71, 13)
            LabelBottomPlate.TabIndex = 69
            LabelBottomPlate.Text = "Bottom plates"

            LabelVerticalStudSpacing.Anchor = AnchorStyles.Left
            LabelVerticalStudSpacing.AutoSize = True
            LabelVerticalStudSpacing.Location = New System.Drawing.Point(4, 21)
            LabelVerticalStudSpacing.Name = "LabelVerticalStudSpacing"
            LabelVerticalStudSpacing.Size = New System.Drawing.Size(136, 13)
            LabelVerticalStudSpacing.TabIndex = 65
            LabelVerticalStudSpacing.Text = "Frame vertical stud spacing"

            LabelFrameDepth.Anchor = AnchorStyles.Left
            LabelFrameDepth.AutoSize = True
            LabelFrameDepth.Location = New System.Drawing.Point(4, 48)
            LabelFrameDepth.Name = "LabelFrameDepth"
            LabelFrameDepth.Size = New System.Drawing.Size(66, 13)
            LabelFrameDepth.TabIndex = 66
            LabelFrameDepth.Text = "Frame depth"

            LabelVerticalStud.Anchor = AnchorStyles.Left
            LabelVerticalStud.AutoSize = True
            LabelVerticalStud.Location = New System.Drawing.Point(4, 75)
            LabelVerticalStud.Name = "LabelVerticalStud"
            LabelVerticalStud.Size = New System.Drawing.Size(70, 13)
            LabelVerticalStud.TabIndex = 67
            LabelVerticalStud.Text = "Vertical studs"

            LabelTopPlate.Anchor = AnchorStyles.Left
            LabelTopPlate.AutoSize = True
            LabelTopPlate.Location = New System.Drawing.Point(4, 102)
            LabelTopPlate.Name = "LabelTopPlate"
            LabelTopPlate.Size = New System.Drawing.Size(57, 13)
            LabelTopPlate.TabIndex = 68
            LabelTopPlate.Text = "Top plates"

            TextBoxVerticalStudSpacing.Anchor = AnchorStyles.None
            TextBoxVerticalStudSpacing.BackColor = System.Drawing.SystemColors.Window
            TextBoxVerticalStudSpacing.GuiHardMetricMax = 10000.0R
            TextBoxVerticalStudSpacing.GuiHardMetricMin = 1.0R
            TextBoxVerticalStudSpacing.GuiImperialMin = 1.0R
            TextBoxVerticalStudSpacing.GuiMetricMin = 3.0R
            TextBoxVerticalStudSpacing.GuiUnitType = MyUnitType.Length
            TextBoxVerticalStudSpacing.GuiValue = 10.279166666666667R
            TextBoxVerticalStudSpacing.Location = New System.Drawing.Point(147, 18)
            TextBoxVerticalStudSpacing.Name = "TextBoxVerticalStudSpacing"
            TextBoxVerticalStudSpacing.Size = New System.Drawing.Size(42, 20)
            TextBoxVerticalStudSpacing.TabIndex = 70
            TextBoxVerticalStudSpacing.Text = "123,350"
            TextBoxVerticalStudSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

            TextBoxVerticalStudWidth.Anchor = AnchorStyles.None
            TextBoxVerticalStudWidth.BackColor = System.Drawing.SystemColors.Window
            TextBoxVerticalStudWidth.GuiHardMetricMax = 10000.0R
            TextBoxVerticalStudWidth.GuiHardMetricMin = 1.0R
            TextBoxVerticalStudWidth.GuiImperialMin = 1.0R
            TextBoxVerticalStudWidth.GuiMetricMin = 3.0R
            TextBoxVerticalStudWidth.GuiUnitType = MyUnitType.Length
            TextBoxVerticalStudWidth.GuiValue = 10.279166666666667R
            TextBoxVerticalStudWidth.Location = New System.Drawing.Point(147, 72)
            TextBoxVerticalStudWidth.Name = "TextBoxVerticalStudWidth"
        End Sub

	End Class
End Namespace
