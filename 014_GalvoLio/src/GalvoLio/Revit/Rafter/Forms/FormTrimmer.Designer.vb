Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTrimmer
    Inherits Tallenex.Mui.Forms.MuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.TextBoxBeamB = New Tallenex.Gui.Forms.GuiTextBox()
		Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
		Me.TextBoxBeamH = New Tallenex.Gui.Forms.GuiTextBox()
		Me.LabelH = New Tallenex.Mui.Forms.MuiLabel()
		Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
		Me.LabelBeamType = New Tallenex.Mui.Forms.MuiLabel()
		Me.ComboBoxBeamType = New System.Windows.Forms.ComboBox()
		Me.ButtonPickSlopeBeam = New Tallenex.Mui.Forms.MuiButton()
		Me.TextBoxRotationAngle = New Tallenex.Gui.Forms.GuiTextBox()
		Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel()
		Me.GroupBoxBeamType = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.ButtonHelpRotation = New Tallenex.Mui.Forms.MuiButton()
		Me.ButtonHelpZDirectionPosition = New Tallenex.Mui.Forms.MuiButton()
		Me.ButtonHelpEndCuts = New Tallenex.Mui.Forms.MuiButton()
		Me.GroupBoxPlacement = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.RadioButtonPlaceOnEnd = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonPlaceOnStart = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.GroupBoxRotation = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
		Me.RadioButtonRotationVertical = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonRotationHorizontal = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonRotationCustom = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
		Me.LabelRotationAngle = New Tallenex.Mui.Forms.MuiLabel()
		Me.GroupBoxZDirectionPosition = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
		Me.TextBoxVerticalOffset = New Tallenex.Gui.Forms.GuiTextBox()
		Me.LabelVerticalOffset = New Tallenex.Mui.Forms.MuiLabel()
		Me.RadioButtonVerticalNothing = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonVerticalMove = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonVerticalCut = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.GroupBoxPositionInBeamSystem = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.RadioButtonHorizontalOutside = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonHorizontalInside = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.GroupBoxEndCuts = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
		Me.GroupBoxEndCutEnd = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.RadioButtonCutEndLikeOther = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutEndBisectionPerpendicular = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutEndNoCut = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutEndByAxis = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutEndBisection = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutEndPerpendicular = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.GroupBoxEndCutStart = New Tallenex.Mui.Forms.MuiGroupBox()
		Me.RadioButtonCutStartLikeOther = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutStartBisection = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutStartNoCut = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutStartBisectionPerpendicular = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutStartByAxis = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.RadioButtonCutStartPerpendicular = New Tallenex.Mui.Forms.MuiRadioButton()
		Me.ButtonHelpPosInSBS = New Tallenex.Mui.Forms.MuiButton()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
		Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
		Me.TableLayoutPanel3.SuspendLayout()
		Me.TableLayoutPanelMain.SuspendLayout()
		Me.GroupBoxBeamType.SuspendLayout()
		Me.GroupBoxPlacement.SuspendLayout()
		Me.GroupBoxRotation.SuspendLayout()
		Me.TableLayoutPanel6.SuspendLayout()
		Me.TableLayoutPanel5.SuspendLayout()
		Me.GroupBoxZDirectionPosition.SuspendLayout()
		Me.TableLayoutPanel4.SuspendLayout()
		Me.GroupBoxPositionInBeamSystem.SuspendLayout()
		Me.GroupBoxEndCuts.SuspendLayout()
		Me.TableLayoutPanel7.SuspendLayout()
		Me.GroupBoxEndCutEnd.SuspendLayout()
		Me.GroupBoxEndCutStart.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'TextBoxBeamB
		'
		Me.TextBoxBeamB.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TextBoxBeamB.BackColor = System.Drawing.SystemColors.Control
		Me.TextBoxBeamB.Enabled = False
		Me.TextBoxBeamB.GuiHardMetricMax = 10000.0R
		Me.TextBoxBeamB.GuiHardMetricMin = 0.0R
		Me.TextBoxBeamB.GuiValue = 8.3333333333333339R
		Me.TextBoxBeamB.Location = New System.Drawing.Point(77, 30)
		Me.TextBoxBeamB.Name = "TextBoxBeamB"
		Me.TextBoxBeamB.ReadOnly = True
		Me.TextBoxBeamB.Size = New System.Drawing.Size(45, 20)
		Me.TextBoxBeamB.TabIndex = 1
		Me.TextBoxBeamB.Text = "100.000"
		Me.TextBoxBeamB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'LabelB
		'
		Me.LabelB.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.LabelB.AutoSize = True
		Me.LabelB.Location = New System.Drawing.Point(51, 33)
		Me.LabelB.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
		Me.LabelB.Name = "LabelB"
		Me.LabelB.Size = New System.Drawing.Size(13, 13)
		Me.LabelB.TabIndex = 47
		Me.LabelB.Text = "b"
		'
		'TextBoxBeamH
		'
		Me.TextBoxBeamH.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TextBoxBeamH.BackColor = System.Drawing.SystemColors.Control
		Me.TextBoxBeamH.Enabled = False
		Me.TextBoxBeamH.GuiHardMetricMax = 10000.0R
		Me.TextBoxBeamH.GuiHardMetricMin = 0.0R
		Me.TextBoxBeamH.GuiValue = 8.3333333333333339R
		Me.TextBoxBeamH.Location = New System.Drawing.Point(77, 56)
		Me.TextBoxBeamH.Name = "TextBoxBeamH"
		Me.TextBoxBeamH.ReadOnly = True
		Me.TextBoxBeamH.Size = New System.Drawing.Size(45, 20)
		Me.TextBoxBeamH.TabIndex = 2
		Me.TextBoxBeamH.Text = "100.000"
		Me.TextBoxBeamH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'LabelH
		'
		Me.LabelH.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.LabelH.AutoSize = True
		Me.LabelH.Location = New System.Drawing.Point(36, 59)
		Me.LabelH.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
		Me.LabelH.Name = "LabelH"
		Me.LabelH.Size = New System.Drawing.Size(28, 13)
		Me.LabelH.TabIndex = 49
		Me.LabelH.Text = "Depth (h, d)"
		'
		'TableLayoutPanel3
		'
		Me.TableLayoutPanel3.AutoSize = True
		Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel3.ColumnCount = 2
		Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel3.Controls.Add(Me.LabelB, 0, 1)
		Me.TableLayoutPanel3.Controls.Add(Me.TextBoxBeamB, 1, 1)
		Me.TableLayoutPanel3.Controls.Add(Me.TextBoxBeamH, 1, 2)
		Me.TableLayoutPanel3.Controls.Add(Me.LabelH, 0, 2)
		Me.TableLayoutPanel3.Controls.Add(Me.LabelBeamType, 0, 0)
		Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxBeamType, 1, 0)
		Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
		Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
		Me.TableLayoutPanel3.RowCount = 3
		Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel3.Size = New System.Drawing.Size(330, 79)
		Me.TableLayoutPanel3.TabIndex = 53
		'
		'LabelBeamType
		'
		Me.LabelBeamType.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.LabelBeamType.AutoSize = True
		Me.LabelBeamType.Location = New System.Drawing.Point(3, 7)
		Me.LabelBeamType.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
		Me.LabelBeamType.Name = "LabelBeamType"
		Me.LabelBeamType.Size = New System.Drawing.Size(61, 13)
		Me.LabelBeamType.TabIndex = 47
		Me.LabelBeamType.Text = "Beam Type"
		'
		'ComboBoxBeamType
		'
		Me.ComboBoxBeamType.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxBeamType.FormattingEnabled = True
		Me.ComboBoxBeamType.Location = New System.Drawing.Point(77, 3)
		Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
		Me.ComboBoxBeamType.Size = New System.Drawing.Size(250, 21)
		Me.ComboBoxBeamType.TabIndex = 50
		'
		'ButtonPickSlopeBeam
		'
		Me.ButtonPickSlopeBeam.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.ButtonPickSlopeBeam.AutoSize = True
		Me.ButtonPickSlopeBeam.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ButtonPickSlopeBeam.Location = New System.Drawing.Point(146, 3)
		Me.ButtonPickSlopeBeam.MaximumSize = New System.Drawing.Size(0, 20)
		Me.ButtonPickSlopeBeam.Name = "ButtonPickSlopeBeam"
		Me.ButtonPickSlopeBeam.Size = New System.Drawing.Size(113, 20)
		Me.ButtonPickSlopeBeam.TabIndex = 57
		Me.ButtonPickSlopeBeam.Text = "Calculate by beam..."
		Me.ButtonPickSlopeBeam.UseVisualStyleBackColor = True
		'
		'TextBoxRotationAngle
		'
		Me.TextBoxRotationAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TextBoxRotationAngle.BackColor = System.Drawing.SystemColors.Control
		Me.TextBoxRotationAngle.GuiHardMetricMax = 180.0R
		Me.TextBoxRotationAngle.GuiHardMetricMin = -180.0R
		Me.TextBoxRotationAngle.GuiUnitType = Tallenex.Gui.MyUnitType.Angle
		Me.TextBoxRotationAngle.GuiValue = 0.0R
		Me.TextBoxRotationAngle.Location = New System.Drawing.Point(85, 3)
		Me.TextBoxRotationAngle.Name = "TextBoxRotationAngle"
		Me.TextBoxRotationAngle.ReadOnly = True
		Me.TextBoxRotationAngle.Size = New System.Drawing.Size(50, 20)
		Me.TextBoxRotationAngle.TabIndex = 56
		Me.TextBoxRotationAngle.Text = "0.000"
		Me.TextBoxRotationAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TableLayoutPanelMain
		'
		Me.TableLayoutPanelMain.AutoSize = True
		Me.TableLayoutPanelMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanelMain.ColumnCount = 2
		Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxBeamType, 0, 0)
		Me.TableLayoutPanelMain.Controls.Add(Me.ButtonHelpRotation, 1, 2)
		Me.TableLayoutPanelMain.Controls.Add(Me.ButtonHelpZDirectionPosition, 1, 3)
		Me.TableLayoutPanelMain.Controls.Add(Me.ButtonHelpEndCuts, 1, 5)
		Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxPlacement, 0, 1)
		Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxRotation, 0, 2)
		Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxZDirectionPosition, 0, 3)
		Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxPositionInBeamSystem, 0, 4)
		Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxEndCuts, 0, 5)
		Me.TableLayoutPanelMain.Controls.Add(Me.ButtonHelpPosInSBS, 1, 4)
		Me.TableLayoutPanelMain.Controls.Add(Me.TableLayoutPanel1, 0, 6)
		Me.TableLayoutPanelMain.Location = New System.Drawing.Point(12, 12)
		Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
		Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
		Me.TableLayoutPanelMain.RowCount = 7
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanelMain.Size = New System.Drawing.Size(393, 803)
		Me.TableLayoutPanelMain.TabIndex = 58
		'
		'GroupBoxBeamType
		'
		Me.GroupBoxBeamType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBoxBeamType.AutoSize = True
		Me.GroupBoxBeamType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxBeamType.Controls.Add(Me.TableLayoutPanel3)
		Me.GroupBoxBeamType.Location = New System.Drawing.Point(3, 3)
		Me.GroupBoxBeamType.Name = "GroupBoxBeamType"
		Me.GroupBoxBeamType.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxBeamType.Size = New System.Drawing.Size(342, 114)
		Me.GroupBoxBeamType.TabIndex = 59
		Me.GroupBoxBeamType.TabStop = False
		Me.GroupBoxBeamType.Text = "Beam type"
		'
		'ButtonHelpRotation
		'
		Me.ButtonHelpRotation.AutoSize = True
		Me.ButtonHelpRotation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ButtonHelpRotation.Location = New System.Drawing.Point(351, 204)
		Me.ButtonHelpRotation.MuiName = "ButtonHelp"
		Me.ButtonHelpRotation.Name = "ButtonHelpRotation"
		Me.ButtonHelpRotation.Size = New System.Drawing.Size(39, 23)
		Me.ButtonHelpRotation.TabIndex = 64
		Me.ButtonHelpRotation.Text = "Help"
		Me.ButtonHelpRotation.UseVisualStyleBackColor = True
		'
		'ButtonHelpZDirectionPosition
		'
		Me.ButtonHelpZDirectionPosition.AutoSize = True
		Me.ButtonHelpZDirectionPosition.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ButtonHelpZDirectionPosition.Location = New System.Drawing.Point(351, 346)
		Me.ButtonHelpZDirectionPosition.MuiName = "ButtonHelp"
		Me.ButtonHelpZDirectionPosition.Name = "ButtonHelpZDirectionPosition"
		Me.ButtonHelpZDirectionPosition.Size = New System.Drawing.Size(39, 23)
		Me.ButtonHelpZDirectionPosition.TabIndex = 64
		Me.ButtonHelpZDirectionPosition.Text = "Help"
		Me.ButtonHelpZDirectionPosition.UseVisualStyleBackColor = True
		'
		'ButtonHelpEndCuts
		'
		Me.ButtonHelpEndCuts.AutoSize = True
		Me.ButtonHelpEndCuts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ButtonHelpEndCuts.Location = New System.Drawing.Point(351, 563)
		Me.ButtonHelpEndCuts.MuiName = "ButtonHelp"
		Me.ButtonHelpEndCuts.Name = "ButtonHelpEndCuts"
		Me.ButtonHelpEndCuts.Size = New System.Drawing.Size(39, 23)
		Me.ButtonHelpEndCuts.TabIndex = 63
		Me.ButtonHelpEndCuts.Text = "Help"
		Me.ButtonHelpEndCuts.UseVisualStyleBackColor = True
		'
		'GroupBoxPlacement
		'
		Me.GroupBoxPlacement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBoxPlacement.AutoSize = True
		Me.GroupBoxPlacement.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxPlacement.Controls.Add(Me.RadioButtonPlaceOnEnd)
		Me.GroupBoxPlacement.Controls.Add(Me.RadioButtonPlaceOnStart)
		Me.GroupBoxPlacement.Location = New System.Drawing.Point(3, 123)
		Me.GroupBoxPlacement.Name = "GroupBoxPlacement"
		Me.GroupBoxPlacement.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxPlacement.Size = New System.Drawing.Size(342, 75)
		Me.GroupBoxPlacement.TabIndex = 62
		Me.GroupBoxPlacement.TabStop = False
		Me.GroupBoxPlacement.Text = "Placement"
		'
		'RadioButtonPlaceOnEnd
		'
		Me.RadioButtonPlaceOnEnd.AutoSize = True
		Me.RadioButtonPlaceOnEnd.Location = New System.Drawing.Point(6, 42)
		Me.RadioButtonPlaceOnEnd.Name = "RadioButtonPlaceOnEnd"
		Me.RadioButtonPlaceOnEnd.Size = New System.Drawing.Size(206, 17)
		Me.RadioButtonPlaceOnEnd.TabIndex = 1
		Me.RadioButtonPlaceOnEnd.TabStop = True
		Me.RadioButtonPlaceOnEnd.Text = "Place on selected beam end/top point"
		Me.RadioButtonPlaceOnEnd.UseVisualStyleBackColor = True
		'
		'RadioButtonPlaceOnStart
		'
		Me.RadioButtonPlaceOnStart.AutoSize = True
		Me.RadioButtonPlaceOnStart.Location = New System.Drawing.Point(6, 19)
		Me.RadioButtonPlaceOnStart.Name = "RadioButtonPlaceOnStart"
		Me.RadioButtonPlaceOnStart.Size = New System.Drawing.Size(225, 17)
		Me.RadioButtonPlaceOnStart.TabIndex = 0
		Me.RadioButtonPlaceOnStart.TabStop = True
		Me.RadioButtonPlaceOnStart.Text = "Place on selected beam start/bottom point"
		Me.RadioButtonPlaceOnStart.UseVisualStyleBackColor = True
		'
		'GroupBoxRotation
		'
		Me.GroupBoxRotation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBoxRotation.AutoSize = True
		Me.GroupBoxRotation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxRotation.Controls.Add(Me.TableLayoutPanel6)
		Me.GroupBoxRotation.Controls.Add(Me.TableLayoutPanel5)
		Me.GroupBoxRotation.Location = New System.Drawing.Point(3, 204)
		Me.GroupBoxRotation.Name = "GroupBoxRotation"
		Me.GroupBoxRotation.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxRotation.Size = New System.Drawing.Size(342, 136)
		Me.GroupBoxRotation.TabIndex = 61
		Me.GroupBoxRotation.TabStop = False
		Me.GroupBoxRotation.Text = "Rotation"
		'
		'TableLayoutPanel6
		'
		Me.TableLayoutPanel6.AutoSize = True
		Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel6.ColumnCount = 1
		Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel6.Controls.Add(Me.RadioButtonRotationVertical, 0, 0)
		Me.TableLayoutPanel6.Controls.Add(Me.RadioButtonRotationHorizontal, 0, 1)
		Me.TableLayoutPanel6.Controls.Add(Me.RadioButtonRotationCustom, 0, 2)
		Me.TableLayoutPanel6.Location = New System.Drawing.Point(6, 19)
		Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
		Me.TableLayoutPanel6.RowCount = 3
		Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel6.Size = New System.Drawing.Size(78, 69)
		Me.TableLayoutPanel6.TabIndex = 61
		'
		'RadioButtonRotationVertical
		'
		Me.RadioButtonRotationVertical.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.RadioButtonRotationVertical.AutoSize = True
		Me.RadioButtonRotationVertical.Location = New System.Drawing.Point(3, 3)
		Me.RadioButtonRotationVertical.Name = "RadioButtonRotationVertical"
		Me.RadioButtonRotationVertical.Size = New System.Drawing.Size(60, 17)
		Me.RadioButtonRotationVertical.TabIndex = 0
		Me.RadioButtonRotationVertical.Text = "Vertical"
		Me.RadioButtonRotationVertical.UseVisualStyleBackColor = True
		'
		'RadioButtonRotationHorizontal
		'
		Me.RadioButtonRotationHorizontal.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.RadioButtonRotationHorizontal.AutoSize = True
		Me.RadioButtonRotationHorizontal.Location = New System.Drawing.Point(3, 26)
		Me.RadioButtonRotationHorizontal.Name = "RadioButtonRotationHorizontal"
		Me.RadioButtonRotationHorizontal.Size = New System.Drawing.Size(72, 17)
		Me.RadioButtonRotationHorizontal.TabIndex = 1
		Me.RadioButtonRotationHorizontal.Text = "Horizontal"
		Me.RadioButtonRotationHorizontal.UseVisualStyleBackColor = True
		'
		'RadioButtonRotationCustom
		'
		Me.RadioButtonRotationCustom.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.RadioButtonRotationCustom.AutoSize = True
		Me.RadioButtonRotationCustom.Location = New System.Drawing.Point(3, 49)
		Me.RadioButtonRotationCustom.Name = "RadioButtonRotationCustom"
		Me.RadioButtonRotationCustom.Size = New System.Drawing.Size(60, 17)
		Me.RadioButtonRotationCustom.TabIndex = 3
		Me.RadioButtonRotationCustom.Text = "Custom"
		Me.RadioButtonRotationCustom.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel5
		'
		Me.TableLayoutPanel5.AutoSize = True
		Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel5.ColumnCount = 4
		Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
		Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel5.Controls.Add(Me.LabelRotationAngle, 0, 0)
		Me.TableLayoutPanel5.Controls.Add(Me.TextBoxRotationAngle, 1, 0)
		Me.TableLayoutPanel5.Controls.Add(Me.ButtonPickSlopeBeam, 3, 0)
		Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 94)
		Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
		Me.TableLayoutPanel5.RowCount = 1
		Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel5.Size = New System.Drawing.Size(262, 26)
		Me.TableLayoutPanel5.TabIndex = 60
		'
		'LabelRotationAngle
		'
		Me.LabelRotationAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.LabelRotationAngle.AutoSize = True
		Me.LabelRotationAngle.Location = New System.Drawing.Point(3, 6)
		Me.LabelRotationAngle.Name = "LabelRotationAngle"
		Me.LabelRotationAngle.Size = New System.Drawing.Size(76, 13)
		Me.LabelRotationAngle.TabIndex = 58
		Me.LabelRotationAngle.Text = "Rotation angle"
		'
		'GroupBoxZDirectionPosition
		'
		Me.GroupBoxZDirectionPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBoxZDirectionPosition.AutoSize = True
		Me.GroupBoxZDirectionPosition.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxZDirectionPosition.Controls.Add(Me.TableLayoutPanel4)
		Me.GroupBoxZDirectionPosition.Controls.Add(Me.RadioButtonVerticalNothing)
		Me.GroupBoxZDirectionPosition.Controls.Add(Me.RadioButtonVerticalMove)
		Me.GroupBoxZDirectionPosition.Controls.Add(Me.RadioButtonVerticalCut)
		Me.GroupBoxZDirectionPosition.Location = New System.Drawing.Point(3, 346)
		Me.GroupBoxZDirectionPosition.Name = "GroupBoxZDirectionPosition"
		Me.GroupBoxZDirectionPosition.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxZDirectionPosition.Size = New System.Drawing.Size(342, 130)
		Me.GroupBoxZDirectionPosition.TabIndex = 63
		Me.GroupBoxZDirectionPosition.TabStop = False
		Me.GroupBoxZDirectionPosition.Text = "Z-Direction position"
		'
		'TableLayoutPanel4
		'
		Me.TableLayoutPanel4.AutoSize = True
		Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel4.ColumnCount = 2
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel4.Controls.Add(Me.TextBoxVerticalOffset, 1, 0)
		Me.TableLayoutPanel4.Controls.Add(Me.LabelVerticalOffset, 0, 0)
		Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 88)
		Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
		Me.TableLayoutPanel4.RowCount = 1
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel4.Size = New System.Drawing.Size(128, 26)
		Me.TableLayoutPanel4.TabIndex = 5
		'
		'TextBoxVerticalOffset
		'
		Me.TextBoxVerticalOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TextBoxVerticalOffset.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxVerticalOffset.GuiHardMetricMax = 10000.0R
		Me.TextBoxVerticalOffset.GuiHardMetricMin = -10000.0R
		Me.TextBoxVerticalOffset.GuiValue = 8.3333333333333339R
		Me.TextBoxVerticalOffset.Location = New System.Drawing.Point(80, 3)
		Me.TextBoxVerticalOffset.Name = "TextBoxVerticalOffset"
		Me.TextBoxVerticalOffset.Size = New System.Drawing.Size(45, 20)
		Me.TextBoxVerticalOffset.TabIndex = 3
		Me.TextBoxVerticalOffset.Text = "100.000"
		Me.TextBoxVerticalOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'LabelVerticalOffset
		'
		Me.LabelVerticalOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.LabelVerticalOffset.AutoSize = True
		Me.LabelVerticalOffset.Location = New System.Drawing.Point(3, 6)
		Me.LabelVerticalOffset.Name = "LabelVerticalOffset"
		Me.LabelVerticalOffset.Size = New System.Drawing.Size(71, 13)
		Me.LabelVerticalOffset.TabIndex = 4
		Me.LabelVerticalOffset.Text = "Vertical offset"
		'
		'RadioButtonVerticalNothing
		'
		Me.RadioButtonVerticalNothing.AutoSize = True
		Me.RadioButtonVerticalNothing.Location = New System.Drawing.Point(6, 65)
		Me.RadioButtonVerticalNothing.Name = "RadioButtonVerticalNothing"
		Me.RadioButtonVerticalNothing.Size = New System.Drawing.Size(77, 17)
		Me.RadioButtonVerticalNothing.TabIndex = 2
		Me.RadioButtonVerticalNothing.TabStop = True
		Me.RadioButtonVerticalNothing.Text = "Do nothing"
		Me.RadioButtonVerticalNothing.UseVisualStyleBackColor = True
		'
		'RadioButtonVerticalMove
		'
		Me.RadioButtonVerticalMove.AutoSize = True
		Me.RadioButtonVerticalMove.Location = New System.Drawing.Point(6, 42)
		Me.RadioButtonVerticalMove.Name = "RadioButtonVerticalMove"
		Me.RadioButtonVerticalMove.Size = New System.Drawing.Size(212, 17)
		Me.RadioButtonVerticalMove.TabIndex = 1
		Me.RadioButtonVerticalMove.TabStop = True
		Me.RadioButtonVerticalMove.Text = "Don't cut top (align top edge with slope)"
		Me.RadioButtonVerticalMove.UseVisualStyleBackColor = True
		'
		'RadioButtonVerticalCut
		'
		Me.RadioButtonVerticalCut.AutoSize = True
		Me.RadioButtonVerticalCut.Location = New System.Drawing.Point(6, 19)
		Me.RadioButtonVerticalCut.Name = "RadioButtonVerticalCut"
		Me.RadioButtonVerticalCut.Size = New System.Drawing.Size(101, 17)
		Me.RadioButtonVerticalCut.TabIndex = 0
		Me.RadioButtonVerticalCut.TabStop = True
		Me.RadioButtonVerticalCut.Text = "Cut top by slope"
		Me.RadioButtonVerticalCut.UseVisualStyleBackColor = True
		'
		'GroupBoxPositionInBeamSystem
		'
		Me.GroupBoxPositionInBeamSystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBoxPositionInBeamSystem.AutoSize = True
		Me.GroupBoxPositionInBeamSystem.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxPositionInBeamSystem.Controls.Add(Me.RadioButtonHorizontalOutside)
		Me.GroupBoxPositionInBeamSystem.Controls.Add(Me.RadioButtonHorizontalInside)
		Me.GroupBoxPositionInBeamSystem.Location = New System.Drawing.Point(3, 482)
		Me.GroupBoxPositionInBeamSystem.Name = "GroupBoxPositionInBeamSystem"
		Me.GroupBoxPositionInBeamSystem.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxPositionInBeamSystem.Size = New System.Drawing.Size(342, 75)
		Me.GroupBoxPositionInBeamSystem.TabIndex = 64
		Me.GroupBoxPositionInBeamSystem.TabStop = False
		Me.GroupBoxPositionInBeamSystem.Text = "Position in beam system"
		'
		'RadioButtonHorizontalOutside
		'
		Me.RadioButtonHorizontalOutside.AutoSize = True
		Me.RadioButtonHorizontalOutside.Location = New System.Drawing.Point(6, 42)
		Me.RadioButtonHorizontalOutside.Name = "RadioButtonHorizontalOutside"
		Me.RadioButtonHorizontalOutside.Size = New System.Drawing.Size(137, 17)
		Me.RadioButtonHorizontalOutside.TabIndex = 1
		Me.RadioButtonHorizontalOutside.TabStop = True
		Me.RadioButtonHorizontalOutside.Text = "Outside of beam system"
		Me.RadioButtonHorizontalOutside.UseVisualStyleBackColor = True
		'
		'RadioButtonHorizontalInside
		'
		Me.RadioButtonHorizontalInside.AutoSize = True
		Me.RadioButtonHorizontalInside.Location = New System.Drawing.Point(6, 19)
		Me.RadioButtonHorizontalInside.Name = "RadioButtonHorizontalInside"
		Me.RadioButtonHorizontalInside.Size = New System.Drawing.Size(129, 17)
		Me.RadioButtonHorizontalInside.TabIndex = 0
		Me.RadioButtonHorizontalInside.TabStop = True
		Me.RadioButtonHorizontalInside.Text = "Inside of beam system"
		Me.RadioButtonHorizontalInside.UseVisualStyleBackColor = True
		'
		'GroupBoxEndCuts
		'
		Me.GroupBoxEndCuts.AutoSize = True
		Me.GroupBoxEndCuts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxEndCuts.Controls.Add(Me.TableLayoutPanel7)
		Me.GroupBoxEndCuts.Location = New System.Drawing.Point(3, 563)
		Me.GroupBoxEndCuts.Name = "GroupBoxEndCuts"
		Me.GroupBoxEndCuts.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxEndCuts.Size = New System.Drawing.Size(336, 202)
		Me.GroupBoxEndCuts.TabIndex = 65
		Me.GroupBoxEndCuts.TabStop = False
		Me.GroupBoxEndCuts.Text = "End cuts"
		'
		'TableLayoutPanel7
		'
		Me.TableLayoutPanel7.AutoSize = True
		Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel7.ColumnCount = 2
		Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxEndCutEnd, 1, 0)
		Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxEndCutStart, 0, 0)
		Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 16)
		Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
		Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
		Me.TableLayoutPanel7.RowCount = 1
		Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel7.Size = New System.Drawing.Size(330, 173)
		Me.TableLayoutPanel7.TabIndex = 0
		'
		'GroupBoxEndCutEnd
		'
		Me.GroupBoxEndCutEnd.AutoSize = True
		Me.GroupBoxEndCutEnd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxEndCutEnd.Controls.Add(Me.RadioButtonCutEndLikeOther)
		Me.GroupBoxEndCutEnd.Controls.Add(Me.RadioButtonCutEndBisectionPerpendicular)
		Me.GroupBoxEndCutEnd.Controls.Add(Me.RadioButtonCutEndNoCut)
		Me.GroupBoxEndCutEnd.Controls.Add(Me.RadioButtonCutEndByAxis)
		Me.GroupBoxEndCutEnd.Controls.Add(Me.RadioButtonCutEndBisection)
		Me.GroupBoxEndCutEnd.Controls.Add(Me.RadioButtonCutEndPerpendicular)
		Me.GroupBoxEndCutEnd.Location = New System.Drawing.Point(168, 3)
		Me.GroupBoxEndCutEnd.Name = "GroupBoxEndCutEnd"
		Me.GroupBoxEndCutEnd.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxEndCutEnd.Size = New System.Drawing.Size(159, 167)
		Me.GroupBoxEndCutEnd.TabIndex = 59
		Me.GroupBoxEndCutEnd.TabStop = False
		Me.GroupBoxEndCutEnd.Text = "End"
		'
		'RadioButtonCutEndLikeOther
		'
		Me.RadioButtonCutEndLikeOther.AutoSize = True
		Me.RadioButtonCutEndLikeOther.Location = New System.Drawing.Point(6, 134)
		Me.RadioButtonCutEndLikeOther.Name = "RadioButtonCutEndLikeOther"
		Me.RadioButtonCutEndLikeOther.Size = New System.Drawing.Size(68, 17)
		Me.RadioButtonCutEndLikeOther.TabIndex = 11
		Me.RadioButtonCutEndLikeOther.TabStop = True
		Me.RadioButtonCutEndLikeOther.Text = "Like start"
		Me.RadioButtonCutEndLikeOther.UseVisualStyleBackColor = True
		'
		'RadioButtonCutEndBisectionPerpendicular
		'
		Me.RadioButtonCutEndBisectionPerpendicular.AutoSize = True
		Me.RadioButtonCutEndBisectionPerpendicular.Location = New System.Drawing.Point(6, 65)
		Me.RadioButtonCutEndBisectionPerpendicular.MuiName = "RadioButtonCutBisectionPerpendicular"
		Me.RadioButtonCutEndBisectionPerpendicular.Name = "RadioButtonCutEndBisectionPerpendicular"
		Me.RadioButtonCutEndBisectionPerpendicular.Size = New System.Drawing.Size(147, 17)
		Me.RadioButtonCutEndBisectionPerpendicular.TabIndex = 10
		Me.RadioButtonCutEndBisectionPerpendicular.TabStop = True
		Me.RadioButtonCutEndBisectionPerpendicular.Text = "Perpendicular to bisection"
		Me.RadioButtonCutEndBisectionPerpendicular.UseVisualStyleBackColor = True
		'
		'RadioButtonCutEndNoCut
		'
		Me.RadioButtonCutEndNoCut.AutoSize = True
		Me.RadioButtonCutEndNoCut.Location = New System.Drawing.Point(6, 19)
		Me.RadioButtonCutEndNoCut.MuiName = "RadioButtonCutNoCut"
		Me.RadioButtonCutEndNoCut.Name = "RadioButtonCutEndNoCut"
		Me.RadioButtonCutEndNoCut.Size = New System.Drawing.Size(68, 17)
		Me.RadioButtonCutEndNoCut.TabIndex = 6
		Me.RadioButtonCutEndNoCut.TabStop = True
		Me.RadioButtonCutEndNoCut.Text = "Don't cut"
		Me.RadioButtonCutEndNoCut.UseVisualStyleBackColor = True
		'
		'RadioButtonCutEndByAxis
		'
		Me.RadioButtonCutEndByAxis.AutoSize = True
		Me.RadioButtonCutEndByAxis.Location = New System.Drawing.Point(6, 111)
		Me.RadioButtonCutEndByAxis.MuiName = "RadioButtonCutByAxis"
		Me.RadioButtonCutEndByAxis.Name = "RadioButtonCutEndByAxis"
		Me.RadioButtonCutEndByAxis.Size = New System.Drawing.Size(118, 17)
		Me.RadioButtonCutEndByAxis.TabIndex = 9
		Me.RadioButtonCutEndByAxis.TabStop = True
		Me.RadioButtonCutEndByAxis.Text = "Cut by next line axis"
		Me.RadioButtonCutEndByAxis.UseVisualStyleBackColor = True
		'
		'RadioButtonCutEndBisection
		'
		Me.RadioButtonCutEndBisection.AutoSize = True
		Me.RadioButtonCutEndBisection.Location = New System.Drawing.Point(6, 42)
		Me.RadioButtonCutEndBisection.MuiName = "RadioButtonCutBisection"
		Me.RadioButtonCutEndBisection.Name = "RadioButtonCutEndBisection"
		Me.RadioButtonCutEndBisection.Size = New System.Drawing.Size(68, 17)
		Me.RadioButtonCutEndBisection.TabIndex = 7
		Me.RadioButtonCutEndBisection.TabStop = True
		Me.RadioButtonCutEndBisection.Text = "Bisection"
		Me.RadioButtonCutEndBisection.UseVisualStyleBackColor = True
		'
		'RadioButtonCutEndPerpendicular
		'
		Me.RadioButtonCutEndPerpendicular.AutoSize = True
		Me.RadioButtonCutEndPerpendicular.Location = New System.Drawing.Point(6, 88)
		Me.RadioButtonCutEndPerpendicular.MuiName = "RadioButtonCutPerpendicular"
		Me.RadioButtonCutEndPerpendicular.Name = "RadioButtonCutEndPerpendicular"
		Me.RadioButtonCutEndPerpendicular.Size = New System.Drawing.Size(144, 17)
		Me.RadioButtonCutEndPerpendicular.TabIndex = 8
		Me.RadioButtonCutEndPerpendicular.TabStop = True
		Me.RadioButtonCutEndPerpendicular.Text = "Perpendicular to next line"
		Me.RadioButtonCutEndPerpendicular.UseVisualStyleBackColor = True
		'
		'GroupBoxEndCutStart
		'
		Me.GroupBoxEndCutStart.AutoSize = True
		Me.GroupBoxEndCutStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GroupBoxEndCutStart.Controls.Add(Me.RadioButtonCutStartLikeOther)
		Me.GroupBoxEndCutStart.Controls.Add(Me.RadioButtonCutStartBisection)
		Me.GroupBoxEndCutStart.Controls.Add(Me.RadioButtonCutStartNoCut)
		Me.GroupBoxEndCutStart.Controls.Add(Me.RadioButtonCutStartBisectionPerpendicular)
		Me.GroupBoxEndCutStart.Controls.Add(Me.RadioButtonCutStartByAxis)
		Me.GroupBoxEndCutStart.Controls.Add(Me.RadioButtonCutStartPerpendicular)
		Me.GroupBoxEndCutStart.Location = New System.Drawing.Point(3, 3)
		Me.GroupBoxEndCutStart.Name = "GroupBoxEndCutStart"
		Me.GroupBoxEndCutStart.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GroupBoxEndCutStart.Size = New System.Drawing.Size(159, 167)
		Me.GroupBoxEndCutStart.TabIndex = 0
		Me.GroupBoxEndCutStart.TabStop = False
		Me.GroupBoxEndCutStart.Text = "Start"
		'
		'RadioButtonCutStartLikeOther
		'
		Me.RadioButtonCutStartLikeOther.AutoSize = True
		Me.RadioButtonCutStartLikeOther.Location = New System.Drawing.Point(6, 134)
		Me.RadioButtonCutStartLikeOther.Name = "RadioButtonCutStartLikeOther"
		Me.RadioButtonCutStartLikeOther.Size = New System.Drawing.Size(66, 17)
		Me.RadioButtonCutStartLikeOther.TabIndex = 12
		Me.RadioButtonCutStartLikeOther.TabStop = True
		Me.RadioButtonCutStartLikeOther.Text = "Like end"
		Me.RadioButtonCutStartLikeOther.UseVisualStyleBackColor = True
		'
		'RadioButtonCutStartBisection
		'
		Me.RadioButtonCutStartBisection.AutoSize = True
		Me.RadioButtonCutStartBisection.Location = New System.Drawing.Point(6, 42)
		Me.RadioButtonCutStartBisection.MuiName = "RadioButtonCutBisection"
		Me.RadioButtonCutStartBisection.Name = "RadioButtonCutStartBisection"
		Me.RadioButtonCutStartBisection.Size = New System.Drawing.Size(68, 17)
		Me.RadioButtonCutStartBisection.TabIndex = 7
		Me.RadioButtonCutStartBisection.TabStop = True
		Me.RadioButtonCutStartBisection.Text = "Bisection"
		Me.RadioButtonCutStartBisection.UseVisualStyleBackColor = True
		'
		'RadioButtonCutStartNoCut
		'
		Me.RadioButtonCutStartNoCut.AutoSize = True
		Me.RadioButtonCutStartNoCut.Location = New System.Drawing.Point(6, 19)
		Me.RadioButtonCutStartNoCut.MuiName = "RadioButtonCutNoCut"
		Me.RadioButtonCutStartNoCut.Name = "RadioButtonCutStartNoCut"
		Me.RadioButtonCutStartNoCut.Size = New System.Drawing.Size(68, 17)
		Me.RadioButtonCutStartNoCut.TabIndex = 6
		Me.RadioButtonCutStartNoCut.TabStop = True
		Me.RadioButtonCutStartNoCut.Text = "Don't cut"
		Me.RadioButtonCutStartNoCut.UseVisualStyleBackColor = True
		'
		'RadioButtonCutStartBisectionPerpendicular
		'
		Me.RadioButtonCutStartBisectionPerpendicular.AutoSize = True
		Me.RadioButtonCutStartBisectionPerpendicular.Location = New System.Drawing.Point(6, 65)
		Me.RadioButtonCutStartBisectionPerpendicular.MuiName = "RadioButtonCutBisectionPerpendicular"
		Me.RadioButtonCutStartBisectionPerpendicular.Name = "RadioButtonCutStartBisectionPerpendicular"
		Me.RadioButtonCutStartBisectionPerpendicular.Size = New System.Drawing.Size(147, 17)
		Me.RadioButtonCutStartBisectionPerpendicular.TabIndex = 11
		Me.RadioButtonCutStartBisectionPerpendicular.TabStop = True
		Me.RadioButtonCutStartBisectionPerpendicular.Text = "Perpendicular to bisection"
		Me.RadioButtonCutStartBisectionPerpendicular.UseVisualStyleBackColor = True
		'
		'RadioButtonCutStartByAxis
		'
		Me.RadioButtonCutStartByAxis.AutoSize = True
		Me.RadioButtonCutStartByAxis.Location = New System.Drawing.Point(6, 111)
		Me.RadioButtonCutStartByAxis.MuiName = "RadioButtonCutByAxis"
		Me.RadioButtonCutStartByAxis.Name = "RadioButtonCutStartByAxis"
		Me.RadioButtonCutStartByAxis.Size = New System.Drawing.Size(118, 17)
		Me.RadioButtonCutStartByAxis.TabIndex = 9
		Me.RadioButtonCutStartByAxis.TabStop = True
		Me.RadioButtonCutStartByAxis.Text = "Cut by next line axis"
		Me.RadioButtonCutStartByAxis.UseVisualStyleBackColor = True
		'
		'RadioButtonCutStartPerpendicular
		'
		Me.RadioButtonCutStartPerpendicular.AutoSize = True
		Me.RadioButtonCutStartPerpendicular.Location = New System.Drawing.Point(6, 88)
		Me.RadioButtonCutStartPerpendicular.MuiName = "RadioButtonCutPerpendicular"
		Me.RadioButtonCutStartPerpendicular.Name = "RadioButtonCutStartPerpendicular"
		Me.RadioButtonCutStartPerpendicular.Size = New System.Drawing.Size(144, 17)
		Me.RadioButtonCutStartPerpendicular.TabIndex = 8
		Me.RadioButtonCutStartPerpendicular.TabStop = True
		Me.RadioButtonCutStartPerpendicular.Text = "Perpendicular to next line"
		Me.RadioButtonCutStartPerpendicular.UseVisualStyleBackColor = True
		'
		'ButtonHelpPosInSBS
		'
		Me.ButtonHelpPosInSBS.AutoSize = True
		Me.ButtonHelpPosInSBS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ButtonHelpPosInSBS.Location = New System.Drawing.Point(351, 482)
		Me.ButtonHelpPosInSBS.MuiName = "ButtonHelp"
		Me.ButtonHelpPosInSBS.Name = "ButtonHelpPosInSBS"
		Me.ButtonHelpPosInSBS.Size = New System.Drawing.Size(39, 23)
		Me.ButtonHelpPosInSBS.TabIndex = 66
		Me.ButtonHelpPosInSBS.Text = "Help"
		Me.ButtonHelpPosInSBS.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.AutoSize = True
		Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanelMain.SetColumnSpan(Me.TableLayoutPanel1, 2)
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(238, 771)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 29)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'ButtonOK
		'
		Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ButtonOK.AutoSize = True
		Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
		Me.ButtonOK.Name = "ButtonOK"
		Me.ButtonOK.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
		Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
		Me.ButtonOK.TabIndex = 0
		Me.ButtonOK.Text = "OK"
		'
		'ButtonCancel
		'
		Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ButtonCancel.AutoSize = True
		Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonCancel.Location = New System.Drawing.Point(79, 3)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
		Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
		Me.ButtonCancel.TabIndex = 1
		Me.ButtonCancel.Text = "Cancel"
		'
		'FormTrimmer
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.CancelButton = Me.ButtonCancel
		Me.ClientSize = New System.Drawing.Size(668, 809)
		Me.Controls.Add(Me.TableLayoutPanelMain)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(25, 25)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MuiResource = "&Forms"
		Me.Name = "FormTrimmer"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Trimmer"
		Me.TableLayoutPanel3.ResumeLayout(False)
		Me.TableLayoutPanel3.PerformLayout()
		Me.TableLayoutPanelMain.ResumeLayout(False)
		Me.TableLayoutPanelMain.PerformLayout()
		Me.GroupBoxBeamType.ResumeLayout(False)
		Me.GroupBoxBeamType.PerformLayout()
		Me.GroupBoxPlacement.ResumeLayout(False)
		Me.GroupBoxPlacement.PerformLayout()
		Me.GroupBoxRotation.ResumeLayout(False)
		Me.GroupBoxRotation.PerformLayout()
		Me.TableLayoutPanel6.ResumeLayout(False)
		Me.TableLayoutPanel6.PerformLayout()
		Me.TableLayoutPanel5.ResumeLayout(False)
		Me.TableLayoutPanel5.PerformLayout()
		Me.GroupBoxZDirectionPosition.ResumeLayout(False)
		Me.GroupBoxZDirectionPosition.PerformLayout()
		Me.TableLayoutPanel4.ResumeLayout(False)
		Me.TableLayoutPanel4.PerformLayout()
		Me.GroupBoxPositionInBeamSystem.ResumeLayout(False)
		Me.GroupBoxPositionInBeamSystem.PerformLayout()
		Me.GroupBoxEndCuts.ResumeLayout(False)
		Me.GroupBoxEndCuts.PerformLayout()
		Me.TableLayoutPanel7.ResumeLayout(False)
		Me.TableLayoutPanel7.PerformLayout()
		Me.GroupBoxEndCutEnd.ResumeLayout(False)
		Me.GroupBoxEndCutEnd.PerformLayout()
		Me.GroupBoxEndCutStart.ResumeLayout(False)
		Me.GroupBoxEndCutStart.PerformLayout()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

    End Sub

    Friend WithEvents TextBoxBeamB As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBeamH As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents TextBoxRotationAngle As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonPickSlopeBeam As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents GroupBoxBeamType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents GroupBoxRotation As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents LabelRotationAngle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents RadioButtonRotationVertical As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonRotationHorizontal As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonRotationCustom As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents GroupBoxPlacement As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonPlaceOnEnd As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonPlaceOnStart As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents GroupBoxZDirectionPosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents GroupBoxPositionInBeamSystem As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonVerticalNothing As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonVerticalMove As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonVerticalCut As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonHorizontalOutside As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonHorizontalInside As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TextBoxVerticalOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelVerticalOffset As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxEndCuts As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonCutStartNoCut As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutStartBisection As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutStartPerpendicular As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutStartByAxis As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents GroupBoxEndCutEnd As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonCutEndNoCut As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutEndByAxis As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutEndBisection As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutEndPerpendicular As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents GroupBoxEndCutStart As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonCutEndBisectionPerpendicular As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutStartBisectionPerpendicular As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents ButtonHelpEndCuts As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonHelpRotation As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonHelpZDirectionPosition As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonHelpPosInSBS As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents RadioButtonCutEndLikeOther As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonCutStartLikeOther As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelBeamType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamType As ComboBox
End Class
End Namespace
