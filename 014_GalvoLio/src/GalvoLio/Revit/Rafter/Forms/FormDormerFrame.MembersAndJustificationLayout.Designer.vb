Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDormerFrame))
        '
        'TextBoxVerticalStudWidth
        '
        Me.TextBoxVerticalStudWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxVerticalStudWidth.TabIndex = 71
        Me.TextBoxVerticalStudWidth.Text = "123,350"
        Me.TextBoxVerticalStudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTopPlateWidth
        '
        Me.TextBoxTopPlateWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTopPlateWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTopPlateWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxTopPlateWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxTopPlateWidth.GuiImperialMin = 1.0R
        Me.TextBoxTopPlateWidth.GuiMetricMin = 3.0R
        Me.TextBoxTopPlateWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxTopPlateWidth.GuiValue = 10.279166666666667R
        Me.TextBoxTopPlateWidth.Location = New System.Drawing.Point(147, 99)
        Me.TextBoxTopPlateWidth.Name = "TextBoxTopPlateWidth"
        Me.TextBoxTopPlateWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxTopPlateWidth.TabIndex = 72
        Me.TextBoxTopPlateWidth.Text = "123,350"
        Me.TextBoxTopPlateWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxBottomPlateWidth
        '
        Me.TextBoxBottomPlateWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxBottomPlateWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBottomPlateWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxBottomPlateWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxBottomPlateWidth.GuiImperialMin = 1.0R
        Me.TextBoxBottomPlateWidth.GuiMetricMin = 3.0R
        Me.TextBoxBottomPlateWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxBottomPlateWidth.GuiValue = 10.279166666666667R
        Me.TextBoxBottomPlateWidth.Location = New System.Drawing.Point(147, 126)
        Me.TextBoxBottomPlateWidth.Name = "TextBoxBottomPlateWidth"
        Me.TextBoxBottomPlateWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxBottomPlateWidth.TabIndex = 73
        Me.TextBoxBottomPlateWidth.Text = "123,350"
        Me.TextBoxBottomPlateWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelFrameMembersWidth
        '
        Me.LabelFrameMembersWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelFrameMembersWidth.AutoSize = True
        Me.LabelFrameMembersWidth.Location = New System.Drawing.Point(150, 1)
        Me.LabelFrameMembersWidth.Name = "LabelFrameMembersWidth"
        Me.LabelFrameMembersWidth.Size = New System.Drawing.Size(35, 13)
        Me.LabelFrameMembersWidth.TabIndex = 74
        Me.LabelFrameMembersWidth.Text = "Width"
        '
        'LabelFrameMembersDepth
        '
        Me.LabelFrameMembersDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelFrameMembersDepth.AutoSize = True
        Me.LabelFrameMembersDepth.Location = New System.Drawing.Point(199, 1)
        Me.LabelFrameMembersDepth.Name = "LabelFrameMembersDepth"
        Me.LabelFrameMembersDepth.Size = New System.Drawing.Size(36, 13)
        Me.LabelFrameMembersDepth.TabIndex = 75
        Me.LabelFrameMembersDepth.Text = "Depth"
        '
        'TextBoxFrameDepth
        '
        Me.TextBoxFrameDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxFrameDepth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFrameDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxFrameDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxFrameDepth.GuiImperialMin = 1.0R
        Me.TextBoxFrameDepth.GuiMetricMin = 3.0R
        Me.TextBoxFrameDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxFrameDepth.GuiValue = 10.279166666666667R
        Me.TextBoxFrameDepth.Location = New System.Drawing.Point(196, 45)
        Me.TextBoxFrameDepth.Name = "TextBoxFrameDepth"
        Me.TextBoxFrameDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxFrameDepth.TabIndex = 76
        Me.TextBoxFrameDepth.Text = "123,350"
        Me.TextBoxFrameDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxVerticalStudDepth
        '
        Me.TextBoxVerticalStudDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxVerticalStudDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxVerticalStudDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxVerticalStudDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxVerticalStudDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxVerticalStudDepth.GuiValue = 10.279166666666667R
        Me.TextBoxVerticalStudDepth.Location = New System.Drawing.Point(196, 72)
        Me.TextBoxVerticalStudDepth.Name = "TextBoxVerticalStudDepth"
        Me.TextBoxVerticalStudDepth.ReadOnly = True
        Me.TextBoxVerticalStudDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxVerticalStudDepth.TabIndex = 77
        Me.TextBoxVerticalStudDepth.Text = "123,350"
        Me.TextBoxVerticalStudDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTopPlateDepth
        '
        Me.TextBoxTopPlateDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTopPlateDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxTopPlateDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxTopPlateDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxTopPlateDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxTopPlateDepth.GuiValue = 10.279166666666667R
        Me.TextBoxTopPlateDepth.Location = New System.Drawing.Point(196, 99)
        Me.TextBoxTopPlateDepth.Name = "TextBoxTopPlateDepth"
        Me.TextBoxTopPlateDepth.ReadOnly = True
        Me.TextBoxTopPlateDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxTopPlateDepth.TabIndex = 78
        Me.TextBoxTopPlateDepth.Text = "123,350"
        Me.TextBoxTopPlateDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxBottomPlateDepth
        '
        Me.TextBoxBottomPlateDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxBottomPlateDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxBottomPlateDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxBottomPlateDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxBottomPlateDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxBottomPlateDepth.GuiValue = 10.279166666666667R
        Me.TextBoxBottomPlateDepth.Location = New System.Drawing.Point(196, 126)
        Me.TextBoxBottomPlateDepth.Name = "TextBoxBottomPlateDepth"
        Me.TextBoxBottomPlateDepth.ReadOnly = True
        Me.TextBoxBottomPlateDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxBottomPlateDepth.TabIndex = 79
        Me.TextBoxBottomPlateDepth.Text = "123,350"
        Me.TextBoxBottomPlateDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTopPlateQuantity
        '
        Me.TextBoxTopPlateQuantity.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTopPlateQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxTopPlateQuantity.GuiHardMetricMax = 10.0R
        Me.TextBoxTopPlateQuantity.GuiHardMetricMin = 0.0R
        Me.TextBoxTopPlateQuantity.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxTopPlateQuantity.GuiValue = 1.0R
        Me.TextBoxTopPlateQuantity.Location = New System.Drawing.Point(258, 99)
        Me.TextBoxTopPlateQuantity.Name = "TextBoxTopPlateQuantity"
        Me.TextBoxTopPlateQuantity.ReadOnly = True
        Me.TextBoxTopPlateQuantity.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxTopPlateQuantity.TabIndex = 80
        Me.TextBoxTopPlateQuantity.Text = "1"
        Me.TextBoxTopPlateQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxBottomPlateQuantity
        '
        Me.TextBoxBottomPlateQuantity.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxBottomPlateQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBottomPlateQuantity.GuiHardMetricMax = 10.0R
        Me.TextBoxBottomPlateQuantity.GuiHardMetricMin = 0.0R
        Me.TextBoxBottomPlateQuantity.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxBottomPlateQuantity.GuiValue = 1.0R
        Me.TextBoxBottomPlateQuantity.Location = New System.Drawing.Point(258, 126)
        Me.TextBoxBottomPlateQuantity.Name = "TextBoxBottomPlateQuantity"
        Me.TextBoxBottomPlateQuantity.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxBottomPlateQuantity.TabIndex = 81
        Me.TextBoxBottomPlateQuantity.Text = "1"
        Me.TextBoxBottomPlateQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelVerticalStudQuantityAuto
        '
        Me.LabelVerticalStudQuantityAuto.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelVerticalStudQuantityAuto.AutoSize = True
        Me.LabelVerticalStudQuantityAuto.Location = New System.Drawing.Point(253, 75)
        Me.LabelVerticalStudQuantityAuto.Name = "LabelVerticalStudQuantityAuto"
        Me.LabelVerticalStudQuantityAuto.Size = New System.Drawing.Size(29, 13)
        Me.LabelVerticalStudQuantityAuto.TabIndex = 82
        Me.LabelVerticalStudQuantityAuto.Text = "Auto"
        '
        'GroupBoxFramingConfiguration
        '
        Me.GroupBoxFramingConfiguration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxFramingConfiguration.AutoSize = True
        Me.GroupBoxFramingConfiguration.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxFramingConfiguration.Controls.Add(Me.TableLayoutPanelFramingTypeParams)
        Me.GroupBoxFramingConfiguration.Location = New System.Drawing.Point(199, 3)
        Me.GroupBoxFramingConfiguration.Name = "GroupBoxFramingConfiguration"
        Me.GroupBoxFramingConfiguration.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxFramingConfiguration.Size = New System.Drawing.Size(307, 105)
        Me.GroupBoxFramingConfiguration.TabIndex = 63
        Me.GroupBoxFramingConfiguration.TabStop = False
        Me.GroupBoxFramingConfiguration.Text = "Framing configuration"
        '
        'TableLayoutPanelFramingTypeParams
        '
        Me.TableLayoutPanelFramingTypeParams.AutoSize = True
        Me.TableLayoutPanelFramingTypeParams.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelFramingTypeParams.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanelFramingTypeParams.ColumnCount = 1
        Me.TableLayoutPanelFramingTypeParams.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelFramingTypeParams.Controls.Add(Me.CheckBoxExtendStudsToRafters, 0, 0)
        Me.TableLayoutPanelFramingTypeParams.Controls.Add(Me.CheckBoxCutStudsForRafters, 0, 1)
        Me.TableLayoutPanelFramingTypeParams.Controls.Add(Me.CheckBoxMirrorRafterConnections, 0, 2)
        Me.TableLayoutPanelFramingTypeParams.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanelFramingTypeParams.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanelFramingTypeParams.Name = "TableLayoutPanelFramingTypeParams"
        Me.TableLayoutPanelFramingTypeParams.RowCount = 3
        Me.TableLayoutPanelFramingTypeParams.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelFramingTypeParams.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelFramingTypeParams.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelFramingTypeParams.Size = New System.Drawing.Size(195, 73)
        Me.TableLayoutPanelFramingTypeParams.TabIndex = 59
        '
        'CheckBoxExtendStudsToRafters
        '
        Me.CheckBoxExtendStudsToRafters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxExtendStudsToRafters.AutoSize = True
        Me.CheckBoxExtendStudsToRafters.Location = New System.Drawing.Point(4, 4)
        Me.CheckBoxExtendStudsToRafters.Name = "CheckBoxExtendStudsToRafters"
        Me.CheckBoxExtendStudsToRafters.Size = New System.Drawing.Size(185, 17)
        Me.CheckBoxExtendStudsToRafters.TabIndex = 3
        Me.CheckBoxExtendStudsToRafters.Text = "Extend studs to top face of rafters"
        Me.CheckBoxExtendStudsToRafters.UseVisualStyleBackColor = True
        '
        'CheckBoxCutStudsForRafters
        '
        Me.CheckBoxCutStudsForRafters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCutStudsForRafters.AutoSize = True
        Me.CheckBoxCutStudsForRafters.Location = New System.Drawing.Point(4, 28)
        Me.CheckBoxCutStudsForRafters.Name = "CheckBoxCutStudsForRafters"
        Me.CheckBoxCutStudsForRafters.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxCutStudsForRafters.TabIndex = 4
        Me.CheckBoxCutStudsForRafters.Text = "Cut studs for rafters"
        Me.CheckBoxCutStudsForRafters.UseVisualStyleBackColor = True
        '
        'CheckBoxMirrorRafterConnections
        '
        Me.CheckBoxMirrorRafterConnections.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxMirrorRafterConnections.AutoSize = True
        Me.CheckBoxMirrorRafterConnections.Location = New System.Drawing.Point(4, 52)
        Me.CheckBoxMirrorRafterConnections.Name = "CheckBoxMirrorRafterConnections"
        Me.CheckBoxMirrorRafterConnections.Size = New System.Drawing.Size(187, 17)
        Me.CheckBoxMirrorRafterConnections.TabIndex = 5
        Me.CheckBoxMirrorRafterConnections.Text = "Mirror extensions and connections"
        Me.CheckBoxMirrorRafterConnections.UseVisualStyleBackColor = True
        '
        'GroupBoxFramingJustification
        '
        Me.GroupBoxFramingJustification.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxFramingJustification.AutoSize = True
        Me.GroupBoxFramingJustification.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.SetColumnSpan(Me.GroupBoxFramingJustification, 2)
        Me.GroupBoxFramingJustification.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBoxFramingJustification.Location = New System.Drawing.Point(3, 302)
        Me.GroupBoxFramingJustification.Name = "GroupBoxFramingJustification"
        Me.GroupBoxFramingJustification.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxFramingJustification.Size = New System.Drawing.Size(503, 129)
        Me.GroupBoxFramingJustification.TabIndex = 64
        Me.GroupBoxFramingJustification.TabStop = False
        Me.GroupBoxFramingJustification.Text = "Justification"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.Panel11, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel34, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel33, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel32, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelJustVerticalStuds, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelJustGableStuds, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelJustJackStuds, 0, 2)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(381, 97)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Panel11
        '
        Me.Panel11.AutoSize = True
        Me.Panel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.SetColumnSpan(Me.Panel11, 2)
        Me.Panel11.Controls.Add(Me.CheckBoxRidgeStudExists)
        Me.Panel11.Location = New System.Drawing.Point(1, 73)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(236, 23)
        Me.Panel11.TabIndex = 59
        '
        'CheckBoxRidgeStudExists
        '
        Me.CheckBoxRidgeStudExists.AutoSize = True
        Me.CheckBoxRidgeStudExists.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxRidgeStudExists.Name = "CheckBoxRidgeStudExists"
        Me.CheckBoxRidgeStudExists.Size = New System.Drawing.Size(230, 17)
        Me.CheckBoxRidgeStudExists.TabIndex = 72
        Me.CheckBoxRidgeStudExists.Text = "Middle (Ridge) stud always exists if possible"
        Me.CheckBoxRidgeStudExists.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel34
        '
        Me.TableLayoutPanel34.AutoSize = True
        Me.TableLayoutPanel34.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel34.ColumnCount = 2
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel34.Controls.Add(Me.RadioButtonJustJackStudsCenter, 0, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.RadioButtonJustJackStudsVertical, 1, 0)
        Me.TableLayoutPanel34.Location = New System.Drawing.Point(215, 49)
        Me.TableLayoutPanel34.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.RowCount = 1
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel34.Size = New System.Drawing.Size(165, 23)
        Me.TableLayoutPanel34.TabIndex = 70
        '
        'RadioButtonJustJackStudsCenter
        '
        Me.RadioButtonJustJackStudsCenter.AutoSize = True
        Me.RadioButtonJustJackStudsCenter.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonJustJackStudsCenter.Name = "RadioButtonJustJackStudsCenter"
        Me.RadioButtonJustJackStudsCenter.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonJustJackStudsCenter.TabIndex = 1
        Me.RadioButtonJustJackStudsCenter.TabStop = True
        Me.RadioButtonJustJackStudsCenter.Text = "Center"
        Me.RadioButtonJustJackStudsCenter.UseVisualStyleBackColor = True
        '
        'RadioButtonJustJackStudsVertical
        '
        Me.RadioButtonJustJackStudsVertical.AutoSize = True
        Me.RadioButtonJustJackStudsVertical.Location = New System.Drawing.Point(65, 3)
        Me.RadioButtonJustJackStudsVertical.Name = "RadioButtonJustJackStudsVertical"
        Me.RadioButtonJustJackStudsVertical.Size = New System.Drawing.Size(97, 17)
        Me.RadioButtonJustJackStudsVertical.TabIndex = 0
        Me.RadioButtonJustJackStudsVertical.TabStop = True
        Me.RadioButtonJustJackStudsVertical.Text = "Align to vertical"
        Me.RadioButtonJustJackStudsVertical.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel33
        '
        Me.TableLayoutPanel33.AutoSize = True
        Me.TableLayoutPanel33.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel33.ColumnCount = 2
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel33.Controls.Add(Me.RadioButtonJustVerticalStudsCenter, 0, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.RadioButtonJustVerticalStudsSide, 1, 0)
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(215, 25)
        Me.TableLayoutPanel33.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.TableLayoutPanel33.RowCount = 1
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(114, 23)
        Me.TableLayoutPanel33.TabIndex = 70
        '
        'RadioButtonJustVerticalStudsCenter
        '
        Me.RadioButtonJustVerticalStudsCenter.AutoSize = True
        Me.RadioButtonJustVerticalStudsCenter.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonJustVerticalStudsCenter.Name = "RadioButtonJustVerticalStudsCenter"
        Me.RadioButtonJustVerticalStudsCenter.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonJustVerticalStudsCenter.TabIndex = 1
        Me.RadioButtonJustVerticalStudsCenter.TabStop = True
        Me.RadioButtonJustVerticalStudsCenter.Text = "Center"
        Me.RadioButtonJustVerticalStudsCenter.UseVisualStyleBackColor = True
        '
        'RadioButtonJustVerticalStudsSide
        '
        Me.RadioButtonJustVerticalStudsSide.AutoSize = True
        Me.RadioButtonJustVerticalStudsSide.Location = New System.Drawing.Point(65, 3)
        Me.RadioButtonJustVerticalStudsSide.Name = "RadioButtonJustVerticalStudsSide"
        Me.RadioButtonJustVerticalStudsSide.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonJustVerticalStudsSide.TabIndex = 0
        Me.RadioButtonJustVerticalStudsSide.TabStop = True
        Me.RadioButtonJustVerticalStudsSide.Text = "Side"
        Me.RadioButtonJustVerticalStudsSide.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel32
        '
        Me.TableLayoutPanel32.AutoSize = True
        Me.TableLayoutPanel32.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel32.ColumnCount = 2
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel32.Controls.Add(Me.RadioButtonJustGableStudsCenter, 0, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.RadioButtonJustGableStudsSide, 1, 0)
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(215, 1)
        Me.TableLayoutPanel32.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.TableLayoutPanel32.RowCount = 1
        Me.TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(114, 23)
        Me.TableLayoutPanel32.TabIndex = 69
        '
        'RadioButtonJustGableStudsCenter
        '
        Me.RadioButtonJustGableStudsCenter.AutoSize = True
        Me.RadioButtonJustGableStudsCenter.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonJustGableStudsCenter.Name = "RadioButtonJustGableStudsCenter"
        Me.RadioButtonJustGableStudsCenter.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonJustGableStudsCenter.TabIndex = 1
        Me.RadioButtonJustGableStudsCenter.TabStop = True
        Me.RadioButtonJustGableStudsCenter.Text = "Center"
        Me.RadioButtonJustGableStudsCenter.UseVisualStyleBackColor = True
        '
        'RadioButtonJustGableStudsSide
        '
        Me.RadioButtonJustGableStudsSide.AutoSize = True
        Me.RadioButtonJustGableStudsSide.Location = New System.Drawing.Point(65, 3)
        Me.RadioButtonJustGableStudsSide.Name = "RadioButtonJustGableStudsSide"
        Me.RadioButtonJustGableStudsSide.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonJustGableStudsSide.TabIndex = 0
        Me.RadioButtonJustGableStudsSide.TabStop = True
        Me.RadioButtonJustGableStudsSide.Text = "Side"
        Me.RadioButtonJustGableStudsSide.UseVisualStyleBackColor = True
        '
        'LabelJustVerticalStuds
        '
        Me.LabelJustVerticalStuds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelJustVerticalStuds.AutoSize = True
        Me.LabelJustVerticalStuds.Location = New System.Drawing.Point(4, 30)
        Me.LabelJustVerticalStuds.Name = "LabelJustVerticalStuds"
        Me.LabelJustVerticalStuds.Size = New System.Drawing.Size(179, 13)
        Me.LabelJustVerticalStuds.TabIndex = 69
        Me.LabelJustVerticalStuds.Text = "Spacing justification of Vertical studs"
        '
        'LabelJustGableStuds
        '
        Me.LabelJustGableStuds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelJustGableStuds.AutoSize = True
        Me.LabelJustGableStuds.Location = New System.Drawing.Point(4, 6)
        Me.LabelJustGableStuds.Name = "LabelJustGableStuds"
        Me.LabelJustGableStuds.Size = New System.Drawing.Size(172, 13)
        Me.LabelJustGableStuds.TabIndex = 67
        Me.LabelJustGableStuds.Text = "Spacing justification of Gable studs"
        '
        'LabelJustJackStuds
        '
        Me.LabelJustJackStuds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelJustJackStuds.AutoSize = True
        Me.LabelJustJackStuds.Location = New System.Drawing.Point(4, 54)
        Me.LabelJustJackStuds.Name = "LabelJustJackStuds"
        Me.LabelJustJackStuds.Size = New System.Drawing.Size(207, 13)
        Me.LabelJustJackStuds.TabIndex = 70
        Me.LabelJustJackStuds.Text = "Spacing justification of Jack (cripple) studs"
        '
        'TabPageOpeningConfiguration
        '
        Me.TabPageOpeningConfiguration.Controls.Add(Me.GroupBoxOpeningConfiguration)
        Me.TabPageOpeningConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOpeningConfiguration.Name = "TabPageOpeningConfiguration"
        Me.TabPageOpeningConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOpeningConfiguration.Size = New System.Drawing.Size(530, 525)
        Me.TabPageOpeningConfiguration.TabIndex = 4
        Me.TabPageOpeningConfiguration.Text = "Opening configuration"
        Me.TabPageOpeningConfiguration.UseVisualStyleBackColor = True
        '
        'GroupBoxOpeningConfiguration
        '
        Me.GroupBoxOpeningConfiguration.AutoSize = True
        Me.GroupBoxOpeningConfiguration.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxOpeningConfiguration.Controls.Add(Me.TableLayoutPanel14)
        Me.GroupBoxOpeningConfiguration.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxOpeningConfiguration.Name = "GroupBoxOpeningConfiguration"
        Me.GroupBoxOpeningConfiguration.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxOpeningConfiguration.Size = New System.Drawing.Size(362, 379)
        Me.GroupBoxOpeningConfiguration.TabIndex = 61
        Me.GroupBoxOpeningConfiguration.TabStop = False
        Me.GroupBoxOpeningConfiguration.Text = "Opening members configuration"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.AutoSize = True
        Me.TableLayoutPanel14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.Controls.Add(Me.GroupBoxLintelConfiguration, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel15, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.CheckBoxOpeningAdvanced, 0, 2)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 3
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(350, 347)
        Me.TableLayoutPanel14.TabIndex = 60
        '
        'GroupBoxLintelConfiguration
        '
        Me.GroupBoxLintelConfiguration.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxLintelConfiguration.AutoSize = True
        Me.GroupBoxLintelConfiguration.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxLintelConfiguration.Controls.Add(Me.PictureBoxLintelPlateConfiguration)
        Me.GroupBoxLintelConfiguration.Controls.Add(Me.MuiGroupBoxWrapper1)
        Me.GroupBoxLintelConfiguration.Location = New System.Drawing.Point(235, 31)
        Me.GroupBoxLintelConfiguration.Name = "GroupBoxLintelConfiguration"
        Me.GroupBoxLintelConfiguration.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxLintelConfiguration.Size = New System.Drawing.Size(112, 134)
        Me.GroupBoxLintelConfiguration.TabIndex = 60
        Me.GroupBoxLintelConfiguration.TabStop = False
        Me.GroupBoxLintelConfiguration.Text = "Lintel configuration"
        '
        'PictureBoxLintelPlateConfiguration
        '
        Me.PictureBoxLintelPlateConfiguration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxLintelPlateConfiguration.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.PictureBoxLintelPlateConfiguration.Image = CType(resources.GetObject("PictureBoxLintelPlateConfiguration.Image"), System.Drawing.Image)
        Me.PictureBoxLintelPlateConfiguration.Location = New System.Drawing.Point(15, 19)
        Me.PictureBoxLintelPlateConfiguration.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PictureBoxLintelPlateConfiguration.Name = "PictureBoxLintelPlateConfiguration"
        Me.PictureBoxLintelPlateConfiguration.Padding = New System.Windows.Forms.Padding(1)
        Me.PictureBoxLintelPlateConfiguration.Size = New System.Drawing.Size(82, 102)
        Me.PictureBoxLintelPlateConfiguration.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxLintelPlateConfiguration.TabIndex = 60
        Me.PictureBoxLintelPlateConfiguration.TabStop = False
        '
        'MuiGroupBoxWrapper1
        '
        Me.MuiGroupBoxWrapper1.AutoSize = True
        Me.MuiGroupBoxWrapper1.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper1.Name = "MuiGroupBoxWrapper1"
        Me.MuiGroupBoxWrapper1.Size = New System.Drawing.Size(106, 13)
        Me.MuiGroupBoxWrapper1.TabIndex = 61
        Me.MuiGroupBoxWrapper1.Text = "Lintel configuration"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Padding = New System.Windows.Forms.Padding(1)
        Me.PictureBox1.Size = New System.Drawing.Size(182, 162)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel15.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel15.ColumnCount = 5
        Me.TableLayoutPanel14.SetColumnSpan(Me.TableLayoutPanel15, 2)
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxSillPlateDepth, 2, 5)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxSillPlateWidth, 1, 5)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxLintelPlateQuantity, 3, 4)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelOpeningMembersQuantity, 3, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelSillPlate, 0, 5)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelKingStud, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelTrimmingStud, 0, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelJackStud, 0, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelLintelPlate, 0, 4)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxKingStudWidth, 1, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelOpeningMembersWidth, 1, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelOpeningMembersDepth, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.LabelJackStudQuantityAuto, 3, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxKingStudDepth, 2, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxKingStudQuantity, 3, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxTrimmingStudQuantity, 3, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxTrimmingStudDepth, 2, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxTrimmingStudWidth, 1, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxLintelPlateDepth, 2, 4)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxJackStudDepth, 2, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxJackStudWidth, 1, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxLintelPlateWidth, 1, 4)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxSillPlateQuantity, 3, 5)
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel16, 4, 4)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(3, 171)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 6
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(344, 150)
        Me.TableLayoutPanel15.TabIndex = 59
        '
        'TextBoxSillPlateDepth
        '
        Me.TextBoxSillPlateDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxSillPlateDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSillPlateDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxSillPlateDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxSillPlateDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSillPlateDepth.GuiValue = 10.279166666666667R
        Me.TextBoxSillPlateDepth.Location = New System.Drawing.Point(158, 126)
        Me.TextBoxSillPlateDepth.Name = "TextBoxSillPlateDepth"
        Me.TextBoxSillPlateDepth.ReadOnly = True
        Me.TextBoxSillPlateDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxSillPlateDepth.TabIndex = 80
        Me.TextBoxSillPlateDepth.Text = "123,350"
        Me.TextBoxSillPlateDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSillPlateWidth
        '
        Me.TextBoxSillPlateWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxSillPlateWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSillPlateWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxSillPlateWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxSillPlateWidth.GuiImperialMin = 1.0R
        Me.TextBoxSillPlateWidth.GuiMetricMin = 3.0R
        Me.TextBoxSillPlateWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSillPlateWidth.GuiValue = 10.279166666666667R
        Me.TextBoxSillPlateWidth.Location = New System.Drawing.Point(109, 126)
        Me.TextBoxSillPlateWidth.Name = "TextBoxSillPlateWidth"
        Me.TextBoxSillPlateWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxSillPlateWidth.TabIndex = 74
        Me.TextBoxSillPlateWidth.Text = "123,350"
        Me.TextBoxSillPlateWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxLintelPlateQuantity
        '
        Me.TextBoxLintelPlateQuantity.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxLintelPlateQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLintelPlateQuantity.GuiHardMetricMax = 10.0R
        Me.TextBoxLintelPlateQuantity.GuiHardMetricMin = 0.0R
        Me.TextBoxLintelPlateQuantity.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxLintelPlateQuantity.GuiValue = 1.0R
        Me.TextBoxLintelPlateQuantity.Location = New System.Drawing.Point(220, 99)
        Me.TextBoxLintelPlateQuantity.Name = "TextBoxLintelPlateQuantity"
        Me.TextBoxLintelPlateQuantity.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxLintelPlateQuantity.TabIndex = 81
        Me.TextBoxLintelPlateQuantity.Text = "1"
        Me.TextBoxLintelPlateQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelOpeningMembersQuantity
        '
        Me.LabelOpeningMembersQuantity.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelOpeningMembersQuantity.AutoSize = True
        Me.LabelOpeningMembersQuantity.Location = New System.Drawing.Point(207, 1)
        Me.LabelOpeningMembersQuantity.Name = "LabelOpeningMembersQuantity"
        Me.LabelOpeningMembersQuantity.Size = New System.Drawing.Size(46, 13)
        Me.LabelOpeningMembersQuantity.TabIndex = 75
        Me.LabelOpeningMembersQuantity.Text = "Quantity"
        '
        'LabelSillPlate
        '
        Me.LabelSillPlate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSillPlate.AutoSize = True
        Me.LabelSillPlate.Location = New System.Drawing.Point(4, 129)
        Me.LabelSillPlate.Name = "LabelSillPlate"
        Me.LabelSillPlate.Size = New System.Drawing.Size(51, 13)
        Me.LabelSillPlate.TabIndex = 69
        Me.LabelSillPlate.Text = "Sill plates"
        '
        'LabelKingStud
        '
        Me.LabelKingStud.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelKingStud.AutoSize = True
        Me.LabelKingStud.Location = New System.Drawing.Point(4, 21)
        Me.LabelKingStud.Name = "LabelKingStud"
        Me.LabelKingStud.Size = New System.Drawing.Size(56, 13)
        Me.LabelKingStud.TabIndex = 65
        Me.LabelKingStud.Text = "King studs"
        '
        'LabelTrimmingStud
        '
        Me.LabelTrimmingStud.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelTrimmingStud.AutoSize = True
        Me.LabelTrimmingStud.Location = New System.Drawing.Point(4, 48)
        Me.LabelTrimmingStud.Name = "LabelTrimmingStud"
        Me.LabelTrimmingStud.Size = New System.Drawing.Size(77, 13)
        Me.LabelTrimmingStud.TabIndex = 66
        Me.LabelTrimmingStud.Text = "Trimming studs"
        '
        'LabelJackStud
        '
        Me.LabelJackStud.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelJackStud.AutoSize = True
        Me.LabelJackStud.Location = New System.Drawing.Point(4, 75)
        Me.LabelJackStud.Name = "LabelJackStud"
        Me.LabelJackStud.Size = New System.Drawing.Size(98, 13)
        Me.LabelJackStud.TabIndex = 67
        Me.LabelJackStud.Text = "Jack (cripple) studs"
        '
        'LabelLintelPlate
        '
        Me.LabelLintelPlate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelLintelPlate.AutoSize = True
        Me.LabelLintelPlate.Location = New System.Drawing.Point(4, 102)
        Me.LabelLintelPlate.Name = "LabelLintelPlate"
        Me.LabelLintelPlate.Size = New System.Drawing.Size(63, 13)
        Me.LabelLintelPlate.TabIndex = 68
        Me.LabelLintelPlate.Text = "Lintel plates"
        '
        'TextBoxKingStudWidth
        '
        Me.TextBoxKingStudWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxKingStudWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxKingStudWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxKingStudWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxKingStudWidth.GuiImperialMin = 1.0R
        Me.TextBoxKingStudWidth.GuiMetricMin = 3.0R
        Me.TextBoxKingStudWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxKingStudWidth.GuiValue = 10.279166666666667R
        Me.TextBoxKingStudWidth.Location = New System.Drawing.Point(109, 18)
        Me.TextBoxKingStudWidth.Name = "TextBoxKingStudWidth"
        Me.TextBoxKingStudWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxKingStudWidth.TabIndex = 70
        Me.TextBoxKingStudWidth.Text = "123,350"
        Me.TextBoxKingStudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelOpeningMembersWidth
        '
        Me.LabelOpeningMembersWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelOpeningMembersWidth.AutoSize = True
        Me.LabelOpeningMembersWidth.Location = New System.Drawing.Point(112, 1)
        Me.LabelOpeningMembersWidth.Name = "LabelOpeningMembersWidth"
        Me.LabelOpeningMembersWidth.Size = New System.Drawing.Size(35, 13)
        Me.LabelOpeningMembersWidth.TabIndex = 74
        Me.LabelOpeningMembersWidth.Text = "Width"
        '
        'LabelOpeningMembersDepth
        '
        Me.LabelOpeningMembersDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelOpeningMembersDepth.AutoSize = True
        Me.LabelOpeningMembersDepth.Location = New System.Drawing.Point(161, 1)
        Me.LabelOpeningMembersDepth.Name = "LabelOpeningMembersDepth"
        Me.LabelOpeningMembersDepth.Size = New System.Drawing.Size(36, 13)
        Me.LabelOpeningMembersDepth.TabIndex = 75
        Me.LabelOpeningMembersDepth.Text = "Depth"
        '
        'LabelJackStudQuantityAuto
        '
        Me.LabelJackStudQuantityAuto.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.LabelJackStudQuantityAuto.AutoSize = True
        Me.LabelJackStudQuantityAuto.Location = New System.Drawing.Point(215, 75)
        Me.LabelJackStudQuantityAuto.Name = "LabelJackStudQuantityAuto"
        Me.LabelJackStudQuantityAuto.Size = New System.Drawing.Size(29, 13)
        Me.LabelJackStudQuantityAuto.TabIndex = 82
        Me.LabelJackStudQuantityAuto.Text = "Auto"
        '
        'TextBoxKingStudDepth
        '
        Me.TextBoxKingStudDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxKingStudDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxKingStudDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxKingStudDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxKingStudDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxKingStudDepth.GuiValue = 10.279166666666667R
        Me.TextBoxKingStudDepth.Location = New System.Drawing.Point(158, 18)
        Me.TextBoxKingStudDepth.Name = "TextBoxKingStudDepth"
        Me.TextBoxKingStudDepth.ReadOnly = True
        Me.TextBoxKingStudDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxKingStudDepth.TabIndex = 77
        Me.TextBoxKingStudDepth.Text = "123,350"
        Me.TextBoxKingStudDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKingStudQuantity
        '
        Me.TextBoxKingStudQuantity.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxKingStudQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxKingStudQuantity.GuiHardMetricMax = 10.0R
        Me.TextBoxKingStudQuantity.GuiHardMetricMin = 0.0R
        Me.TextBoxKingStudQuantity.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxKingStudQuantity.GuiValue = 1.0R
        Me.TextBoxKingStudQuantity.Location = New System.Drawing.Point(220, 18)
        Me.TextBoxKingStudQuantity.Name = "TextBoxKingStudQuantity"
        Me.TextBoxKingStudQuantity.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxKingStudQuantity.TabIndex = 80
        Me.TextBoxKingStudQuantity.Text = "1"
        Me.TextBoxKingStudQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTrimmingStudQuantity
        '
        Me.TextBoxTrimmingStudQuantity.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTrimmingStudQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxTrimmingStudQuantity.GuiHardMetricMax = 10.0R
        Me.TextBoxTrimmingStudQuantity.GuiHardMetricMin = 0.0R
        Me.TextBoxTrimmingStudQuantity.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxTrimmingStudQuantity.GuiValue = 1.0R
        Me.TextBoxTrimmingStudQuantity.Location = New System.Drawing.Point(220, 45)
        Me.TextBoxTrimmingStudQuantity.Name = "TextBoxTrimmingStudQuantity"
        Me.TextBoxTrimmingStudQuantity.ReadOnly = True
        Me.TextBoxTrimmingStudQuantity.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxTrimmingStudQuantity.TabIndex = 81
        Me.TextBoxTrimmingStudQuantity.Text = "1"
        Me.TextBoxTrimmingStudQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTrimmingStudDepth
        '
        Me.TextBoxTrimmingStudDepth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTrimmingStudDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxTrimmingStudDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxTrimmingStudDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxTrimmingStudDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxTrimmingStudDepth.GuiValue = 10.279166666666667R
        Me.TextBoxTrimmingStudDepth.Location = New System.Drawing.Point(158, 45)
        Me.TextBoxTrimmingStudDepth.Name = "TextBoxTrimmingStudDepth"
        Me.TextBoxTrimmingStudDepth.ReadOnly = True
        Me.TextBoxTrimmingStudDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxTrimmingStudDepth.TabIndex = 78
        Me.TextBoxTrimmingStudDepth.Text = "123,350"
        Me.TextBoxTrimmingStudDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTrimmingStudWidth
        '
        Me.TextBoxTrimmingStudWidth.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTrimmingStudWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTrimmingStudWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxTrimmingStudWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxTrimmingStudWidth.GuiImperialMin = 1.0R
    End Sub

End Class
End Namespace
