Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormRidge
    Inherits Tallenex.Mui.Forms.MuiForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRidge))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.LabelLeftRafter = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelRightRafter = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelRafterH = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxHLeft = New System.Windows.Forms.TextBox()
        Me.TextBoxHRight = New System.Windows.Forms.TextBox()
        Me.LabelRafterSlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxSlopeLeft = New System.Windows.Forms.TextBox()
        Me.TextBoxSlopeRight = New System.Windows.Forms.TextBox()
        Me.TextBoxEndCutRight = New System.Windows.Forms.TextBox()
        Me.LabelRafterEndCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxEndCutLeft = New System.Windows.Forms.TextBox()
        Me.GroupBoxRafterBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxSeatCutLeft = New System.Windows.Forms.TextBox()
        Me.LabelRafterSeatCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelRafterHCutCalculated = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxHCutCR = New System.Windows.Forms.TextBox()
        Me.TextBoxHCutCL = New System.Windows.Forms.TextBox()
        Me.LabelRafterB = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxBLeft = New System.Windows.Forms.TextBox()
        Me.TextBoxBRight = New System.Windows.Forms.TextBox()
        Me.LabelRafterHCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxHCutRight = New System.Windows.Forms.TextBox()
        Me.TextBoxHCutLeft = New System.Windows.Forms.TextBox()
        Me.TextBoxSeatCutRight = New System.Windows.Forms.TextBox()
        Me.RadioButtonRafterModify = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonRafterReadOnly = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper4 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.ImageListBeamTypeOffseted = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxEndHipValleyBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxSeatCutCRE = New System.Windows.Forms.TextBox()
        Me.TextBoxSeatCutCLE = New System.Windows.Forms.TextBox()
        Me.LabelEndHipValleySeatCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelEndRightHipValley = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelEndLeftHipValley = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelEndHipValleyHCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxHCutCRE = New System.Windows.Forms.TextBox()
        Me.TextBoxHCutCLE = New System.Windows.Forms.TextBox()
        Me.LabelEndHipValleyB = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxBCLE = New System.Windows.Forms.TextBox()
        Me.TextBoxBCRE = New System.Windows.Forms.TextBox()
        Me.TextBoxHCRE = New System.Windows.Forms.TextBox()
        Me.TextBoxSlopeCRE = New System.Windows.Forms.TextBox()
        Me.TextBoxHCLE = New System.Windows.Forms.TextBox()
        Me.LabelEndHipValleyH = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelEndHipValleySlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxSlopeCLE = New System.Windows.Forms.TextBox()
        Me.LabelEndHipValleyEndCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxEndCutCLE = New System.Windows.Forms.TextBox()
        Me.TextBoxEndCutCRE = New System.Windows.Forms.TextBox()
        Me.RadioButtonEndHipValleyModify = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonEndHipValleyReadOnly = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper6 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.CheckBoxAdvancedCornerRafterBeams = New System.Windows.Forms.CheckBox()
        Me.ComboBoxBeamType = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.GroupBoxRidgeHorizontalPosition = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.RadioButtonOffseted = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonCentered = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper1 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxDimensions = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonHCalculatedByLeft = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonHCalculatedByRight = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.TextBoxCalcHLeft = New System.Windows.Forms.TextBox()
        Me.TextBoxCalcHRight = New System.Windows.Forms.TextBox()
        Me.LabelHCalculatedByLeft = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelHCalculatedByRight = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxB = New System.Windows.Forms.TextBox()
        Me.RadioButtonH = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.TextBoxH = New System.Windows.Forms.TextBox()
        Me.MuiGroupBoxWrapper3 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelTopCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxTopCut = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonTopExtensionRight = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonTopExtensionLeft = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.LabelTopExtensionLeft = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxTopExtensionLeft = New System.Windows.Forms.TextBox()
        Me.TextBoxTopExtensionRight = New System.Windows.Forms.TextBox()
        Me.LabelTopExtensionRight = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelZDirectionOffset = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxZDirectionOffset = New System.Windows.Forms.TextBox()
        Me.PictureBoxZOffsetLock = New System.Windows.Forms.PictureBox()
        Me.GroupBoxStartHipValleyBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxSeatCutCRS = New System.Windows.Forms.TextBox()
        Me.TextBoxSeatCutCLS = New System.Windows.Forms.TextBox()
        Me.LabelStartLeftHipValley = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelStartHipValleySeatCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelStartRightHipValley = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelStartHipValleyHCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxHCutCRS = New System.Windows.Forms.TextBox()
        Me.TextBoxHCutCLS = New System.Windows.Forms.TextBox()
        Me.LabelStartHipValleyB = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxBCLS = New System.Windows.Forms.TextBox()
        Me.TextBoxBCRS = New System.Windows.Forms.TextBox()
        Me.TextBoxHCRS = New System.Windows.Forms.TextBox()
        Me.TextBoxSlopeCRS = New System.Windows.Forms.TextBox()
        Me.TextBoxHCLS = New System.Windows.Forms.TextBox()
        Me.LabelStartHipValleyH = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelStartHipValleySlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxSlopeCLS = New System.Windows.Forms.TextBox()
        Me.LabelStartHipValleyEndCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxEndCutCLS = New System.Windows.Forms.TextBox()
        Me.TextBoxEndCutCRS = New System.Windows.Forms.TextBox()
        Me.RadioButtonStartHipValleyModify = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonStartHipValleyReadOnly = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper5 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.ImageListBeamTypeCentered = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckBoxUpdateRoofRafterSystems = New System.Windows.Forms.CheckBox()
        Me.GroupBoxPickRidge = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.LabelSourceRidgeOffset = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelSourceRidgeDimensions = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelSourceRidgeSelected = New Tallenex.Mui.Forms.MuiLabel()
        Me.ButtonPickSourceRidge = New Tallenex.Mui.Forms.MuiButton()
        Me.MuiGroupBoxWrapper2 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxRidgeVerticalPosition = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBeamType = New Tallenex.Mui.Forms.MuiLabel()
        Me.ComboBoxBeamTypeForInsert = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxTopExtension = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper7 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxTopCut = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper8 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxZDirectionOffset = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper9 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxRafterBeams.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.GroupBoxEndHipValleyBeams.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.GroupBoxRidgeHorizontalPosition.SuspendLayout()
        Me.GroupBoxDimensions.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.PictureBoxZOffsetLock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxStartHipValleyBeams.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.GroupBoxPickRidge.SuspendLayout()
        Me.GroupBoxRidgeVerticalPosition.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.GroupBoxTopExtension.SuspendLayout()
        Me.GroupBoxTopCut.SuspendLayout()
        Me.GroupBoxZDirectionOffset.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(639, 747)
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
        'LabelLeftRafter
        '
        Me.LabelLeftRafter.AutoSize = True
        Me.LabelLeftRafter.Location = New System.Drawing.Point(93, 0)
        Me.LabelLeftRafter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelLeftRafter.Name = "LabelLeftRafter"
        Me.LabelLeftRafter.Size = New System.Drawing.Size(52, 13)
        Me.LabelLeftRafter.TabIndex = 28
        Me.LabelLeftRafter.Text = "Left rafter"
        '
        'LabelRightRafter
        '
        Me.LabelRightRafter.AutoSize = True
        Me.LabelRightRafter.Location = New System.Drawing.Point(151, 0)
        Me.LabelRightRafter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelRightRafter.Name = "LabelRightRafter"
        Me.LabelRightRafter.Size = New System.Drawing.Size(59, 13)
        Me.LabelRightRafter.TabIndex = 29
        Me.LabelRightRafter.Text = "Right rafter"
        '
        'LabelRafterH
        '
        Me.LabelRafterH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterH.AutoSize = True
        Me.LabelRafterH.Location = New System.Drawing.Point(24, 48)
        Me.LabelRafterH.MuiName = "LabelH"
        Me.LabelRafterH.Name = "LabelRafterH"
        Me.LabelRafterH.Size = New System.Drawing.Size(63, 13)
        Me.LabelRafterH.TabIndex = 31
        Me.LabelRafterH.Text = "Depth (h, d)"
        '
        'TextBoxHLeft
        '
        Me.TextBoxHLeft.Location = New System.Drawing.Point(93, 45)
        Me.TextBoxHLeft.Name = "TextBoxHLeft"
        Me.TextBoxHLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHLeft.TabIndex = 30
        Me.TextBoxHLeft.Text = "000.00"
        '
        'TextBoxHRight
        '
        Me.TextBoxHRight.Location = New System.Drawing.Point(151, 45)
        Me.TextBoxHRight.Name = "TextBoxHRight"
        Me.TextBoxHRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHRight.TabIndex = 32
        Me.TextBoxHRight.Text = "000.00"
        '
        'LabelRafterSlopeAngle
        '
        Me.LabelRafterSlopeAngle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterSlopeAngle.AutoSize = True
        Me.LabelRafterSlopeAngle.Location = New System.Drawing.Point(24, 74)
        Me.LabelRafterSlopeAngle.MuiName = "LabelSlopeAngle"
        Me.LabelRafterSlopeAngle.Name = "LabelRafterSlopeAngle"
        Me.LabelRafterSlopeAngle.Size = New System.Drawing.Size(63, 13)
        Me.LabelRafterSlopeAngle.TabIndex = 35
        Me.LabelRafterSlopeAngle.Text = "Slope angle"
        '
        'TextBoxSlopeLeft
        '
        Me.TextBoxSlopeLeft.Location = New System.Drawing.Point(93, 71)
        Me.TextBoxSlopeLeft.Name = "TextBoxSlopeLeft"
        Me.TextBoxSlopeLeft.ReadOnly = True
        Me.TextBoxSlopeLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSlopeLeft.TabIndex = 34
        Me.TextBoxSlopeLeft.Text = "00.000"
        '
        'TextBoxSlopeRight
        '
        Me.TextBoxSlopeRight.Location = New System.Drawing.Point(151, 71)
        Me.TextBoxSlopeRight.Name = "TextBoxSlopeRight"
        Me.TextBoxSlopeRight.ReadOnly = True
        Me.TextBoxSlopeRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSlopeRight.TabIndex = 36
        Me.TextBoxSlopeRight.Text = "00.000"
        '
        'TextBoxEndCutRight
        '
        Me.TextBoxEndCutRight.Location = New System.Drawing.Point(151, 175)
        Me.TextBoxEndCutRight.Name = "TextBoxEndCutRight"
        Me.TextBoxEndCutRight.ReadOnly = True
        Me.TextBoxEndCutRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxEndCutRight.TabIndex = 39
        Me.TextBoxEndCutRight.Text = "000.00"
        '
        'LabelRafterEndCut
        '
        Me.LabelRafterEndCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterEndCut.AutoSize = True
        Me.LabelRafterEndCut.Location = New System.Drawing.Point(43, 178)
        Me.LabelRafterEndCut.Name = "LabelRafterEndCut"
        Me.LabelRafterEndCut.Size = New System.Drawing.Size(44, 13)
        Me.LabelRafterEndCut.TabIndex = 38
        Me.LabelRafterEndCut.Text = "End cut"
        '
        'TextBoxEndCutLeft
        '
        Me.TextBoxEndCutLeft.Location = New System.Drawing.Point(93, 175)
        Me.TextBoxEndCutLeft.Name = "TextBoxEndCutLeft"
        Me.TextBoxEndCutLeft.ReadOnly = True
        Me.TextBoxEndCutLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxEndCutLeft.TabIndex = 37
        Me.TextBoxEndCutLeft.Text = "000.00"
        '
        'GroupBoxRafterBeams
        '
        Me.GroupBoxRafterBeams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxRafterBeams.AutoSize = True
        Me.GroupBoxRafterBeams.Controls.Add(Me.TableLayoutPanel8)
        Me.GroupBoxRafterBeams.Controls.Add(Me.RadioButtonRafterModify)
        Me.GroupBoxRafterBeams.Controls.Add(Me.RadioButtonRafterReadOnly)
        Me.GroupBoxRafterBeams.Controls.Add(Me.MuiGroupBoxWrapper4)
        Me.GroupBoxRafterBeams.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxRafterBeams.Name = "GroupBoxRafterBeams"
        Me.GroupBoxRafterBeams.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxRafterBeams.Size = New System.Drawing.Size(225, 279)
        Me.GroupBoxRafterBeams.TabIndex = 44
        Me.GroupBoxRafterBeams.TabStop = False
        Me.GroupBoxRafterBeams.Text = "Rafters"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxSeatCutLeft, 1, 6)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelLeftRafter, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterSeatCut, 0, 6)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRightRafter, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterHCutCalculated, 0, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxHCutCR, 2, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxHCutCL, 1, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterB, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxBLeft, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxBRight, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterHCut, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxHCutRight, 2, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxHCutLeft, 1, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxHRight, 2, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxHLeft, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterH, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxSlopeRight, 2, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxSlopeLeft, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterSlopeAngle, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelRafterEndCut, 0, 7)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxEndCutLeft, 1, 7)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxEndCutRight, 2, 7)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxSeatCutRight, 2, 6)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(6, 65)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 8
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(213, 198)
        Me.TableLayoutPanel8.TabIndex = 71
        '
        'TextBoxSeatCutLeft
        '
        Me.TextBoxSeatCutLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSeatCutLeft.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeatCutLeft.Location = New System.Drawing.Point(93, 149)
        Me.TextBoxSeatCutLeft.Name = "TextBoxSeatCutLeft"
        Me.TextBoxSeatCutLeft.ReadOnly = True
        Me.TextBoxSeatCutLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSeatCutLeft.TabIndex = 76
        Me.TextBoxSeatCutLeft.Text = "000.00"
        '
        'LabelRafterSeatCut
        '
        Me.LabelRafterSeatCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterSeatCut.AutoSize = True
        Me.LabelRafterSeatCut.Location = New System.Drawing.Point(40, 152)
        Me.LabelRafterSeatCut.MuiName = "LabelSeatCut"
        Me.LabelRafterSeatCut.Name = "LabelRafterSeatCut"
        Me.LabelRafterSeatCut.Size = New System.Drawing.Size(47, 13)
        Me.LabelRafterSeatCut.TabIndex = 75
        Me.LabelRafterSeatCut.Text = "Seat cut"
        '
        'LabelRafterHCutCalculated
        '
        Me.LabelRafterHCutCalculated.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterHCutCalculated.AutoSize = True
        Me.LabelRafterHCutCalculated.Location = New System.Drawing.Point(3, 126)
        Me.LabelRafterHCutCalculated.Name = "LabelRafterHCutCalculated"
        Me.LabelRafterHCutCalculated.Size = New System.Drawing.Size(84, 13)
        Me.LabelRafterHCutCalculated.TabIndex = 68
        Me.LabelRafterHCutCalculated.Text = "Calculated h cut"
        '
        'TextBoxHCutCR
        '
        Me.TextBoxHCutCR.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHCutCR.Location = New System.Drawing.Point(151, 123)
        Me.TextBoxHCutCR.Name = "TextBoxHCutCR"
        Me.TextBoxHCutCR.ReadOnly = True
        Me.TextBoxHCutCR.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutCR.TabIndex = 69
        Me.TextBoxHCutCR.Text = "000.00"
        '
        'TextBoxHCutCL
        '
        Me.TextBoxHCutCL.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHCutCL.Location = New System.Drawing.Point(93, 123)
        Me.TextBoxHCutCL.Name = "TextBoxHCutCL"
        Me.TextBoxHCutCL.ReadOnly = True
        Me.TextBoxHCutCL.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutCL.TabIndex = 67
        Me.TextBoxHCutCL.Text = "000.00"
        '
        'LabelRafterB
        '
        Me.LabelRafterB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterB.AutoSize = True
        Me.LabelRafterB.Location = New System.Drawing.Point(74, 22)
        Me.LabelRafterB.MuiName = "LabelB"
        Me.LabelRafterB.Name = "LabelRafterB"
        Me.LabelRafterB.Size = New System.Drawing.Size(13, 13)
        Me.LabelRafterB.TabIndex = 65
        Me.LabelRafterB.Text = "b"
        '
        'TextBoxBLeft
        '
        Me.TextBoxBLeft.Location = New System.Drawing.Point(93, 19)
        Me.TextBoxBLeft.Name = "TextBoxBLeft"
        Me.TextBoxBLeft.ReadOnly = True
        Me.TextBoxBLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxBLeft.TabIndex = 64
        Me.TextBoxBLeft.Text = "000.00"
        '
        'TextBoxBRight
        '
        Me.TextBoxBRight.Location = New System.Drawing.Point(151, 19)
        Me.TextBoxBRight.Name = "TextBoxBRight"
        Me.TextBoxBRight.ReadOnly = True
        Me.TextBoxBRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxBRight.TabIndex = 66
        Me.TextBoxBRight.Text = "000.00"
        '
        'LabelRafterHCut
        '
        Me.LabelRafterHCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelRafterHCut.AutoSize = True
        Me.LabelRafterHCut.Location = New System.Drawing.Point(56, 100)
        Me.LabelRafterHCut.MuiVariant = "Defined"
        Me.LabelRafterHCut.Name = "LabelRafterHCut"
        Me.LabelRafterHCut.Size = New System.Drawing.Size(31, 13)
        Me.LabelRafterHCut.TabIndex = 43
        Me.LabelRafterHCut.Text = "h cut"
        Me.LabelRafterHCut.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxHCutRight
        '
        Me.TextBoxHCutRight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHCutRight.Location = New System.Drawing.Point(151, 97)
        Me.TextBoxHCutRight.Name = "TextBoxHCutRight"
        Me.TextBoxHCutRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutRight.TabIndex = 44
        Me.TextBoxHCutRight.Text = "000.00"
        '
        'TextBoxHCutLeft
        '
        Me.TextBoxHCutLeft.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHCutLeft.Location = New System.Drawing.Point(93, 97)
        Me.TextBoxHCutLeft.Name = "TextBoxHCutLeft"
        Me.TextBoxHCutLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutLeft.TabIndex = 42
        Me.TextBoxHCutLeft.Text = "000.00"
        '
        'TextBoxSeatCutRight
        '
        Me.TextBoxSeatCutRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSeatCutRight.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeatCutRight.Location = New System.Drawing.Point(151, 149)
        Me.TextBoxSeatCutRight.Name = "TextBoxSeatCutRight"
        Me.TextBoxSeatCutRight.ReadOnly = True
        Me.TextBoxSeatCutRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSeatCutRight.TabIndex = 77
        Me.TextBoxSeatCutRight.Text = "000.00"
        '
        'RadioButtonRafterModify
        '
        Me.RadioButtonRafterModify.AutoSize = True
        Me.RadioButtonRafterModify.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonRafterModify.MuiName = "RadioButtonRafterModify"
        Me.RadioButtonRafterModify.Name = "RadioButtonRafterModify"
        Me.RadioButtonRafterModify.Size = New System.Drawing.Size(88, 17)
        Me.RadioButtonRafterModify.TabIndex = 70
        Me.RadioButtonRafterModify.Text = "Modify rafters"
        Me.RadioButtonRafterModify.UseVisualStyleBackColor = True
        '
        'RadioButtonRafterReadOnly
        '
        Me.RadioButtonRafterReadOnly.AutoSize = True
        Me.RadioButtonRafterReadOnly.Checked = True
        Me.RadioButtonRafterReadOnly.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonRafterReadOnly.MuiName = "RadioButtonRafterReadOnly"
        Me.RadioButtonRafterReadOnly.Name = "RadioButtonRafterReadOnly"
        Me.RadioButtonRafterReadOnly.Size = New System.Drawing.Size(129, 17)
        Me.RadioButtonRafterReadOnly.TabIndex = 40
        Me.RadioButtonRafterReadOnly.TabStop = True
        Me.RadioButtonRafterReadOnly.Text = "Read data from model"
        Me.RadioButtonRafterReadOnly.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper4
        '
        Me.MuiGroupBoxWrapper4.AutoSize = True
        Me.MuiGroupBoxWrapper4.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper4.Name = "MuiGroupBoxWrapper4"
        Me.MuiGroupBoxWrapper4.Size = New System.Drawing.Size(97, 13)
        Me.MuiGroupBoxWrapper4.TabIndex = 72
        Me.MuiGroupBoxWrapper4.Text = "MuiGBWrRafters"
        '
        'ImageListBeamTypeOffseted
        '
        Me.ImageListBeamTypeOffseted.ImageStream = CType(resources.GetObject("ImageListBeamTypeOffseted.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeamTypeOffseted.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeamTypeOffseted.Images.SetKeyName(0, "11_girder_offseted.png")
        Me.ImageListBeamTypeOffseted.Images.SetKeyName(1, "21_bearing_offseted.png")
        Me.ImageListBeamTypeOffseted.Images.SetKeyName(2, "32_top_ext_centered.png")
        Me.ImageListBeamTypeOffseted.Images.SetKeyName(3, "42_top_cut_centered.png")
        '
        'GroupBoxEndHipValleyBeams
        '
        Me.GroupBoxEndHipValleyBeams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxEndHipValleyBeams.AutoSize = True
        Me.GroupBoxEndHipValleyBeams.Controls.Add(Me.TableLayoutPanel10)
        Me.GroupBoxEndHipValleyBeams.Controls.Add(Me.RadioButtonEndHipValleyModify)
        Me.GroupBoxEndHipValleyBeams.Controls.Add(Me.RadioButtonEndHipValleyReadOnly)
        Me.GroupBoxEndHipValleyBeams.Controls.Add(Me.MuiGroupBoxWrapper6)
        Me.GroupBoxEndHipValleyBeams.Location = New System.Drawing.Point(425, 3)
        Me.GroupBoxEndHipValleyBeams.MuiVariant = "End"
        Me.GroupBoxEndHipValleyBeams.Name = "GroupBoxEndHipValleyBeams"
        Me.GroupBoxEndHipValleyBeams.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxEndHipValleyBeams.Size = New System.Drawing.Size(185, 279)
        Me.GroupBoxEndHipValleyBeams.TabIndex = 45
        Me.GroupBoxEndHipValleyBeams.TabStop = False
        Me.GroupBoxEndHipValleyBeams.Text = "End hip/valley rafters"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxSeatCutCRE, 2, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxSeatCutCLE, 1, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndHipValleySeatCut, 0, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndRightHipValley, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndLeftHipValley, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndHipValleyHCut, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxHCutCRE, 2, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxHCutCLE, 1, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndHipValleyB, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxBCLE, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxBCRE, 2, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxHCRE, 2, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxSlopeCRE, 2, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxHCLE, 1, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndHipValleyH, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndHipValleySlopeAngle, 0, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxSlopeCLE, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelEndHipValleyEndCut, 0, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxEndCutCLE, 1, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxEndCutCRE, 2, 6)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(6, 65)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 7
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(173, 172)
        Me.TableLayoutPanel10.TabIndex = 65
        '
        'TextBoxSeatCutCRE
        '
        Me.TextBoxSeatCutCRE.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSeatCutCRE.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeatCutCRE.Location = New System.Drawing.Point(121, 123)
        Me.TextBoxSeatCutCRE.Name = "TextBoxSeatCutCRE"
        Me.TextBoxSeatCutCRE.ReadOnly = True
        Me.TextBoxSeatCutCRE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSeatCutCRE.TabIndex = 80
        Me.TextBoxSeatCutCRE.Text = "000.00"
        '
        'TextBoxSeatCutCLE
        '
        Me.TextBoxSeatCutCLE.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSeatCutCLE.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeatCutCLE.Location = New System.Drawing.Point(72, 123)
        Me.TextBoxSeatCutCLE.Name = "TextBoxSeatCutCLE"
        Me.TextBoxSeatCutCLE.ReadOnly = True
        Me.TextBoxSeatCutCLE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSeatCutCLE.TabIndex = 79
        Me.TextBoxSeatCutCLE.Text = "000.00"
        '
        'LabelEndHipValleySeatCut
        '
        Me.LabelEndHipValleySeatCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelEndHipValleySeatCut.AutoSize = True
        Me.LabelEndHipValleySeatCut.Location = New System.Drawing.Point(19, 126)
        Me.LabelEndHipValleySeatCut.MuiName = "LabelSeatCut"
        Me.LabelEndHipValleySeatCut.Name = "LabelEndHipValleySeatCut"
        Me.LabelEndHipValleySeatCut.Size = New System.Drawing.Size(47, 13)
        Me.LabelEndHipValleySeatCut.TabIndex = 77
        Me.LabelEndHipValleySeatCut.Text = "Seat cut"
        '
        'LabelEndRightHipValley
        '
        Me.LabelEndRightHipValley.AutoSize = True
        Me.LabelEndRightHipValley.Location = New System.Drawing.Point(121, 0)
        Me.LabelEndRightHipValley.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelEndRightHipValley.MuiVariant = "Hip"
        Me.LabelEndRightHipValley.Name = "LabelEndRightHipValley"
        Me.LabelEndRightHipValley.Size = New System.Drawing.Size(49, 13)
        Me.LabelEndRightHipValley.TabIndex = 46
        Me.LabelEndRightHipValley.Text = "Right hip"
        '
        'LabelEndLeftHipValley
        '
        Me.LabelEndLeftHipValley.AutoSize = True
        Me.LabelEndLeftHipValley.Location = New System.Drawing.Point(72, 0)
        Me.LabelEndLeftHipValley.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelEndLeftHipValley.MuiVariant = "Hip"
        Me.LabelEndLeftHipValley.Name = "LabelEndLeftHipValley"
        Me.LabelEndLeftHipValley.Size = New System.Drawing.Size(42, 13)
        Me.LabelEndLeftHipValley.TabIndex = 45
        Me.LabelEndLeftHipValley.Text = "Left hip"
        '
        'LabelEndHipValleyHCut
        '
        Me.LabelEndHipValleyHCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelEndHipValleyHCut.AutoSize = True
        Me.LabelEndHipValleyHCut.Location = New System.Drawing.Point(35, 100)
        Me.LabelEndHipValleyHCut.Name = "LabelEndHipValleyHCut"
        Me.LabelEndHipValleyHCut.Size = New System.Drawing.Size(31, 13)
        Me.LabelEndHipValleyHCut.TabIndex = 59
        Me.LabelEndHipValleyHCut.Text = "h cut"
        '
        'TextBoxHCutCRE
        '
        Me.TextBoxHCutCRE.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHCutCRE.Location = New System.Drawing.Point(121, 97)
        Me.TextBoxHCutCRE.Name = "TextBoxHCutCRE"
        Me.TextBoxHCutCRE.ReadOnly = True
        Me.TextBoxHCutCRE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutCRE.TabIndex = 60
        Me.TextBoxHCutCRE.Text = "000.00"
        '
        'TextBoxHCutCLE
        '
        Me.TextBoxHCutCLE.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHCutCLE.Location = New System.Drawing.Point(72, 97)
        Me.TextBoxHCutCLE.Name = "TextBoxHCutCLE"
        Me.TextBoxHCutCLE.ReadOnly = True
        Me.TextBoxHCutCLE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutCLE.TabIndex = 58
        Me.TextBoxHCutCLE.Text = "000.00"
        '
        'LabelEndHipValleyB
        '
        Me.LabelEndHipValleyB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelEndHipValleyB.AutoSize = True
        Me.LabelEndHipValleyB.Location = New System.Drawing.Point(53, 22)
        Me.LabelEndHipValleyB.MuiName = "LabelB"
        Me.LabelEndHipValleyB.Name = "LabelEndHipValleyB"
        Me.LabelEndHipValleyB.Size = New System.Drawing.Size(13, 13)
        Me.LabelEndHipValleyB.TabIndex = 62
        Me.LabelEndHipValleyB.Text = "b"
        '
        'TextBoxBCLE
        '
        Me.TextBoxBCLE.Location = New System.Drawing.Point(72, 19)
        Me.TextBoxBCLE.Name = "TextBoxBCLE"
        Me.TextBoxBCLE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxBCLE.TabIndex = 61
        Me.TextBoxBCLE.Text = "000.00"
        '
        'TextBoxBCRE
        '
        Me.TextBoxBCRE.Location = New System.Drawing.Point(121, 19)
        Me.TextBoxBCRE.Name = "TextBoxBCRE"
        Me.TextBoxBCRE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxBCRE.TabIndex = 63
        Me.TextBoxBCRE.Text = "000.00"
        '
        'TextBoxHCRE
        '
        Me.TextBoxHCRE.Location = New System.Drawing.Point(121, 45)
        Me.TextBoxHCRE.Name = "TextBoxHCRE"
        Me.TextBoxHCRE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCRE.TabIndex = 49
        Me.TextBoxHCRE.Text = "000.00"
        '
        'TextBoxSlopeCRE
        '
        Me.TextBoxSlopeCRE.Location = New System.Drawing.Point(121, 71)
        Me.TextBoxSlopeCRE.Name = "TextBoxSlopeCRE"
        Me.TextBoxSlopeCRE.ReadOnly = True
        Me.TextBoxSlopeCRE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSlopeCRE.TabIndex = 52
        Me.TextBoxSlopeCRE.Text = "00.000"
        '
        'TextBoxHCLE
        '
        Me.TextBoxHCLE.Location = New System.Drawing.Point(72, 45)
        Me.TextBoxHCLE.Name = "TextBoxHCLE"
        Me.TextBoxHCLE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCLE.TabIndex = 47
        Me.TextBoxHCLE.Text = "000.00"
        '
        'LabelEndHipValleyH
        '
        Me.LabelEndHipValleyH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelEndHipValleyH.AutoSize = True
        Me.LabelEndHipValleyH.Location = New System.Drawing.Point(3, 48)
        Me.LabelEndHipValleyH.MuiName = "LabelH"
        Me.LabelEndHipValleyH.Name = "LabelEndHipValleyH"
        Me.LabelEndHipValleyH.Size = New System.Drawing.Size(63, 13)
        Me.LabelEndHipValleyH.TabIndex = 48
        Me.LabelEndHipValleyH.Text = "Depth (h, d)"
        '
        'LabelEndHipValleySlopeAngle
        '
        Me.LabelEndHipValleySlopeAngle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelEndHipValleySlopeAngle.AutoSize = True
        Me.LabelEndHipValleySlopeAngle.Location = New System.Drawing.Point(3, 74)
        Me.LabelEndHipValleySlopeAngle.MuiName = "LabelSlopeAngle"
        Me.LabelEndHipValleySlopeAngle.Name = "LabelEndHipValleySlopeAngle"
        Me.LabelEndHipValleySlopeAngle.Size = New System.Drawing.Size(63, 13)
        Me.LabelEndHipValleySlopeAngle.TabIndex = 51
        Me.LabelEndHipValleySlopeAngle.Text = "Slope angle"
        '
        'TextBoxSlopeCLE
        '
        Me.TextBoxSlopeCLE.Location = New System.Drawing.Point(72, 71)
        Me.TextBoxSlopeCLE.Name = "TextBoxSlopeCLE"
        Me.TextBoxSlopeCLE.ReadOnly = True
        Me.TextBoxSlopeCLE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSlopeCLE.TabIndex = 50
        Me.TextBoxSlopeCLE.Text = "00.000"
        '
        'LabelEndHipValleyEndCut
        '
        Me.LabelEndHipValleyEndCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelEndHipValleyEndCut.AutoSize = True
        Me.LabelEndHipValleyEndCut.Location = New System.Drawing.Point(22, 152)
        Me.LabelEndHipValleyEndCut.Name = "LabelEndHipValleyEndCut"
        Me.LabelEndHipValleyEndCut.Size = New System.Drawing.Size(44, 13)
        Me.LabelEndHipValleyEndCut.TabIndex = 54
        Me.LabelEndHipValleyEndCut.Text = "End cut"
        '
        'TextBoxEndCutCLE
        '
        Me.TextBoxEndCutCLE.Location = New System.Drawing.Point(72, 149)
        Me.TextBoxEndCutCLE.Name = "TextBoxEndCutCLE"
        Me.TextBoxEndCutCLE.ReadOnly = True
        Me.TextBoxEndCutCLE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxEndCutCLE.TabIndex = 53
        Me.TextBoxEndCutCLE.Text = "000.00"
        '
        'TextBoxEndCutCRE
        '
        Me.TextBoxEndCutCRE.Location = New System.Drawing.Point(121, 149)
        Me.TextBoxEndCutCRE.Name = "TextBoxEndCutCRE"
        Me.TextBoxEndCutCRE.ReadOnly = True
        Me.TextBoxEndCutCRE.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxEndCutCRE.TabIndex = 55
        Me.TextBoxEndCutCRE.Text = "000.00"
        '
        'RadioButtonEndHipValleyModify
        '
        Me.RadioButtonEndHipValleyModify.AutoSize = True
        Me.RadioButtonEndHipValleyModify.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonEndHipValleyModify.MuiName = "RadioButtonRafterModify"
        Me.RadioButtonEndHipValleyModify.Name = "RadioButtonEndHipValleyModify"
        Me.RadioButtonEndHipValleyModify.Size = New System.Drawing.Size(88, 17)
        Me.RadioButtonEndHipValleyModify.TabIndex = 64
        Me.RadioButtonEndHipValleyModify.Text = "Modify rafters"
        Me.RadioButtonEndHipValleyModify.UseVisualStyleBackColor = True
        '
        'RadioButtonEndHipValleyReadOnly
        '
        Me.RadioButtonEndHipValleyReadOnly.AutoSize = True
        Me.RadioButtonEndHipValleyReadOnly.Checked = True
        Me.RadioButtonEndHipValleyReadOnly.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonEndHipValleyReadOnly.MuiName = "RadioButtonRafterReadOnly"
        Me.RadioButtonEndHipValleyReadOnly.Name = "RadioButtonEndHipValleyReadOnly"
        Me.RadioButtonEndHipValleyReadOnly.Size = New System.Drawing.Size(129, 17)
        Me.RadioButtonEndHipValleyReadOnly.TabIndex = 56
        Me.RadioButtonEndHipValleyReadOnly.TabStop = True
        Me.RadioButtonEndHipValleyReadOnly.Text = "Read data from model"
        Me.RadioButtonEndHipValleyReadOnly.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper6
        '
        Me.MuiGroupBoxWrapper6.AutoSize = True
        Me.MuiGroupBoxWrapper6.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper6.Name = "MuiGroupBoxWrapper6"
        Me.MuiGroupBoxWrapper6.Size = New System.Drawing.Size(126, 13)
        Me.MuiGroupBoxWrapper6.TabIndex = 66
        Me.MuiGroupBoxWrapper6.Text = "MuiGBWrEndHipValley"
        '
        'CheckBoxAdvancedCornerRafterBeams
        '
        Me.CheckBoxAdvancedCornerRafterBeams.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxAdvancedCornerRafterBeams.AutoSize = True
        Me.CheckBoxAdvancedCornerRafterBeams.Checked = True
        Me.CheckBoxAdvancedCornerRafterBeams.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvancedCornerRafterBeams.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxAdvancedCornerRafterBeams.Name = "CheckBoxAdvancedCornerRafterBeams"
        Me.CheckBoxAdvancedCornerRafterBeams.Size = New System.Drawing.Size(81, 23)
        Me.CheckBoxAdvancedCornerRafterBeams.TabIndex = 46
        Me.CheckBoxAdvancedCornerRafterBeams.Text = "Advanced >>"
        Me.CheckBoxAdvancedCornerRafterBeams.UseVisualStyleBackColor = True
        Me.CheckBoxAdvancedCornerRafterBeams.Visible = False
        '
        'ComboBoxBeamType
        '
        Me.ComboBoxBeamType.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxBeamType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamType.GuiImageList = Me.ImageListBeamTypeOffseted
        Me.ComboBoxBeamType.IntegralHeight = False
        Me.ComboBoxBeamType.ItemHeight = 258
        Me.ComboBoxBeamType.Location = New System.Drawing.Point(6, 19)
        Me.ComboBoxBeamType.MaxDropDownItems = 2
        Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
        Me.ComboBoxBeamType.Size = New System.Drawing.Size(280, 264)
        Me.ComboBoxBeamType.TabIndex = 2
        '
        'GroupBoxRidgeHorizontalPosition
        '
        Me.GroupBoxRidgeHorizontalPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxRidgeHorizontalPosition.AutoSize = True
        Me.GroupBoxRidgeHorizontalPosition.Controls.Add(Me.RadioButtonOffseted)
        Me.GroupBoxRidgeHorizontalPosition.Controls.Add(Me.RadioButtonCentered)
        Me.GroupBoxRidgeHorizontalPosition.Controls.Add(Me.MuiGroupBoxWrapper1)
        Me.GroupBoxRidgeHorizontalPosition.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxRidgeHorizontalPosition.Name = "GroupBoxRidgeHorizontalPosition"
        Me.GroupBoxRidgeHorizontalPosition.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxRidgeHorizontalPosition.Size = New System.Drawing.Size(273, 75)
        Me.GroupBoxRidgeHorizontalPosition.TabIndex = 42
        Me.GroupBoxRidgeHorizontalPosition.TabStop = False
        Me.GroupBoxRidgeHorizontalPosition.Text = "Ridge horizontal positioning"
        '
        'RadioButtonOffseted
        '
        Me.RadioButtonOffseted.AutoSize = True
        Me.RadioButtonOffseted.Checked = True
        Me.RadioButtonOffseted.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonOffseted.Name = "RadioButtonOffseted"
        Me.RadioButtonOffseted.Size = New System.Drawing.Size(65, 17)
        Me.RadioButtonOffseted.TabIndex = 4
        Me.RadioButtonOffseted.TabStop = True
        Me.RadioButtonOffseted.Text = "Offseted"
        Me.RadioButtonOffseted.UseVisualStyleBackColor = True
        '
        'RadioButtonCentered
        '
        Me.RadioButtonCentered.AutoSize = True
        Me.RadioButtonCentered.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonCentered.Name = "RadioButtonCentered"
        Me.RadioButtonCentered.Size = New System.Drawing.Size(68, 17)
        Me.RadioButtonCentered.TabIndex = 5
        Me.RadioButtonCentered.Text = "Centered"
        Me.RadioButtonCentered.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper1
        '
        Me.MuiGroupBoxWrapper1.AutoSize = True
        Me.MuiGroupBoxWrapper1.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper1.Name = "MuiGroupBoxWrapper1"
        Me.MuiGroupBoxWrapper1.Size = New System.Drawing.Size(161, 13)
        Me.MuiGroupBoxWrapper1.TabIndex = 6
        Me.MuiGroupBoxWrapper1.Text = "MuiGBWrHorizontalPositioning"
        '
        'GroupBoxDimensions
        '
        Me.GroupBoxDimensions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxDimensions.AutoSize = True
        Me.GroupBoxDimensions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxDimensions.Controls.Add(Me.TableLayoutPanel6)
        Me.GroupBoxDimensions.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBoxDimensions.Controls.Add(Me.MuiGroupBoxWrapper3)
        Me.GroupBoxDimensions.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxDimensions.Name = "GroupBoxDimensions"
        Me.GroupBoxDimensions.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxDimensions.Size = New System.Drawing.Size(273, 133)
        Me.GroupBoxDimensions.TabIndex = 43
        Me.GroupBoxDimensions.TabStop = False
        Me.GroupBoxDimensions.Text = "Dimensions"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.RadioButtonHCalculatedByLeft, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.RadioButtonHCalculatedByRight, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxCalcHLeft, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxCalcHRight, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelHCalculatedByLeft, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelHCalculatedByRight, 2, 1)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 68)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(267, 52)
        Me.TableLayoutPanel6.TabIndex = 68
        '
        'RadioButtonHCalculatedByLeft
        '
        Me.RadioButtonHCalculatedByLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonHCalculatedByLeft.AutoSize = True
        Me.RadioButtonHCalculatedByLeft.Location = New System.Drawing.Point(3, 4)
        Me.RadioButtonHCalculatedByLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.RadioButtonHCalculatedByLeft.Name = "RadioButtonHCalculatedByLeft"
        Me.RadioButtonHCalculatedByLeft.Size = New System.Drawing.Size(134, 17)
        Me.RadioButtonHCalculatedByLeft.TabIndex = 41
        Me.RadioButtonHCalculatedByLeft.Text = "Calculated Depth (h, d)"
        Me.RadioButtonHCalculatedByLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonHCalculatedByRight
        '
        Me.RadioButtonHCalculatedByRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonHCalculatedByRight.AutoSize = True
        Me.RadioButtonHCalculatedByRight.Location = New System.Drawing.Point(3, 30)
        Me.RadioButtonHCalculatedByRight.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.RadioButtonHCalculatedByRight.Name = "RadioButtonHCalculatedByRight"
        Me.RadioButtonHCalculatedByRight.Size = New System.Drawing.Size(134, 17)
        Me.RadioButtonHCalculatedByRight.TabIndex = 43
        Me.RadioButtonHCalculatedByRight.Text = "Calculated Depth (h, d)"
        Me.RadioButtonHCalculatedByRight.UseVisualStyleBackColor = True
        '
        'TextBoxCalcHLeft
        '
        Me.TextBoxCalcHLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxCalcHLeft.Location = New System.Drawing.Point(141, 3)
        Me.TextBoxCalcHLeft.Name = "TextBoxCalcHLeft"
        Me.TextBoxCalcHLeft.ReadOnly = True
        Me.TextBoxCalcHLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxCalcHLeft.TabIndex = 26
        Me.TextBoxCalcHLeft.Text = "000.00"
        '
        'TextBoxCalcHRight
        '
        Me.TextBoxCalcHRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxCalcHRight.Location = New System.Drawing.Point(141, 29)
        Me.TextBoxCalcHRight.Name = "TextBoxCalcHRight"
        Me.TextBoxCalcHRight.ReadOnly = True
        Me.TextBoxCalcHRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxCalcHRight.TabIndex = 42
        Me.TextBoxCalcHRight.Text = "000.00"
        '
        'LabelHCalculatedByLeft
        '
        Me.LabelHCalculatedByLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelHCalculatedByLeft.AutoSize = True
        Me.LabelHCalculatedByLeft.Location = New System.Drawing.Point(190, 6)
        Me.LabelHCalculatedByLeft.MuiFormat = "({0})"
        Me.LabelHCalculatedByLeft.Name = "LabelHCalculatedByLeft"
        Me.LabelHCalculatedByLeft.Size = New System.Drawing.Size(68, 13)
        Me.LabelHCalculatedByLeft.TabIndex = 44
        Me.LabelHCalculatedByLeft.Text = "(by left rafter)"
        '
        'LabelHCalculatedByRight
        '
        Me.LabelHCalculatedByRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelHCalculatedByRight.AutoSize = True
        Me.LabelHCalculatedByRight.Location = New System.Drawing.Point(190, 32)
        Me.LabelHCalculatedByRight.MuiFormat = "({0})"
        Me.LabelHCalculatedByRight.Name = "LabelHCalculatedByRight"
        Me.LabelHCalculatedByRight.Size = New System.Drawing.Size(74, 13)
        Me.LabelHCalculatedByRight.TabIndex = 45
        Me.LabelHCalculatedByRight.Text = "(by right rafter)"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.LabelB, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxB, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonH, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxH, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(134, 52)
        Me.TableLayoutPanel2.TabIndex = 67
        '
        'LabelB
        '
        Me.LabelB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelB.AutoSize = True
        Me.LabelB.Location = New System.Drawing.Point(69, 6)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(13, 13)
        Me.LabelB.TabIndex = 24
        Me.LabelB.Text = "b"
        '
        'TextBoxB
        '
        Me.TextBoxB.Enabled = False
        Me.TextBoxB.Location = New System.Drawing.Point(88, 3)
        Me.TextBoxB.Name = "TextBoxB"
        Me.TextBoxB.ReadOnly = True
        Me.TextBoxB.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxB.TabIndex = 22
        Me.TextBoxB.Text = "000.00"
        '
        'RadioButtonH
        '
        Me.RadioButtonH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonH.AutoSize = True
        Me.RadioButtonH.Checked = True
        Me.RadioButtonH.Location = New System.Drawing.Point(3, 30)
        Me.RadioButtonH.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.RadioButtonH.Name = "RadioButtonH"
        Me.RadioButtonH.Size = New System.Drawing.Size(81, 17)
        Me.RadioButtonH.TabIndex = 40
        Me.RadioButtonH.TabStop = True
        Me.RadioButtonH.Text = "Depth (h, d)"
        Me.RadioButtonH.UseVisualStyleBackColor = True
        '
        'TextBoxH
        '
        Me.TextBoxH.Enabled = False
        Me.TextBoxH.Location = New System.Drawing.Point(88, 29)
        Me.TextBoxH.Name = "TextBoxH"
        Me.TextBoxH.ReadOnly = True
        Me.TextBoxH.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxH.TabIndex = 23
        Me.TextBoxH.Text = "000.00"
        '
        'MuiGroupBoxWrapper3
        '
        Me.MuiGroupBoxWrapper3.AutoSize = True
        Me.MuiGroupBoxWrapper3.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper3.Name = "MuiGroupBoxWrapper3"
        Me.MuiGroupBoxWrapper3.Size = New System.Drawing.Size(117, 13)
        Me.MuiGroupBoxWrapper3.TabIndex = 70
        Me.MuiGroupBoxWrapper3.Text = "MuiGBWrDimensions"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.AutoSize = True
        Me.TableLayoutPanel13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.Controls.Add(Me.LabelTopCut, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBoxTopCut, 1, 0)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(99, 26)
        Me.TableLayoutPanel13.TabIndex = 72
        '
        'LabelTopCut
        '
        Me.LabelTopCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelTopCut.AutoSize = True
        Me.LabelTopCut.Location = New System.Drawing.Point(3, 6)
        Me.LabelTopCut.Name = "LabelTopCut"
        Me.LabelTopCut.Size = New System.Drawing.Size(44, 13)
        Me.LabelTopCut.TabIndex = 25
        Me.LabelTopCut.Text = "Top cut"
        '
        'TextBoxTopCut
        '
        Me.TextBoxTopCut.Location = New System.Drawing.Point(53, 3)
        Me.TextBoxTopCut.Name = "TextBoxTopCut"
        Me.TextBoxTopCut.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxTopCut.TabIndex = 26
        Me.TextBoxTopCut.Text = "000.00"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.AutoSize = True
        Me.TableLayoutPanel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel12.ColumnCount = 3
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.Controls.Add(Me.RadioButtonTopExtensionRight, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.RadioButtonTopExtensionLeft, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.LabelTopExtensionLeft, 2, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.TextBoxTopExtensionLeft, 1, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.TextBoxTopExtensionRight, 1, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.LabelTopExtensionRight, 2, 1)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 2
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(225, 52)
        Me.TableLayoutPanel12.TabIndex = 71
        '
        'RadioButtonTopExtensionRight
        '
        Me.RadioButtonTopExtensionRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonTopExtensionRight.AutoSize = True
        Me.RadioButtonTopExtensionRight.Location = New System.Drawing.Point(3, 30)
        Me.RadioButtonTopExtensionRight.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.RadioButtonTopExtensionRight.Name = "RadioButtonTopExtensionRight"
        Me.RadioButtonTopExtensionRight.Size = New System.Drawing.Size(92, 17)
        Me.RadioButtonTopExtensionRight.TabIndex = 49
        Me.RadioButtonTopExtensionRight.Text = "Top extension"
        Me.RadioButtonTopExtensionRight.UseVisualStyleBackColor = True
        '
        'RadioButtonTopExtensionLeft
        '
        Me.RadioButtonTopExtensionLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonTopExtensionLeft.AutoSize = True
        Me.RadioButtonTopExtensionLeft.Checked = True
        Me.RadioButtonTopExtensionLeft.Location = New System.Drawing.Point(3, 4)
        Me.RadioButtonTopExtensionLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.RadioButtonTopExtensionLeft.Name = "RadioButtonTopExtensionLeft"
        Me.RadioButtonTopExtensionLeft.Size = New System.Drawing.Size(92, 17)
        Me.RadioButtonTopExtensionLeft.TabIndex = 48
        Me.RadioButtonTopExtensionLeft.TabStop = True
        Me.RadioButtonTopExtensionLeft.Text = "Top extension"
        Me.RadioButtonTopExtensionLeft.UseVisualStyleBackColor = True
        '
        'LabelTopExtensionLeft
        '
        Me.LabelTopExtensionLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelTopExtensionLeft.AutoSize = True
        Me.LabelTopExtensionLeft.Location = New System.Drawing.Point(148, 6)
        Me.LabelTopExtensionLeft.MuiFormat = "({0})"
        Me.LabelTopExtensionLeft.Name = "LabelTopExtensionLeft"
        Me.LabelTopExtensionLeft.Size = New System.Drawing.Size(68, 13)
        Me.LabelTopExtensionLeft.TabIndex = 45
        Me.LabelTopExtensionLeft.Text = "(by left rafter)"
        '
        'TextBoxTopExtensionLeft
        '
        Me.TextBoxTopExtensionLeft.Location = New System.Drawing.Point(99, 3)
        Me.TextBoxTopExtensionLeft.Name = "TextBoxTopExtensionLeft"
        Me.TextBoxTopExtensionLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxTopExtensionLeft.TabIndex = 24
        Me.TextBoxTopExtensionLeft.Text = "000.00"
        '
        'TextBoxTopExtensionRight
        '
        Me.TextBoxTopExtensionRight.Location = New System.Drawing.Point(99, 29)
        Me.TextBoxTopExtensionRight.Name = "TextBoxTopExtensionRight"
        Me.TextBoxTopExtensionRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxTopExtensionRight.TabIndex = 46
        Me.TextBoxTopExtensionRight.Text = "000.00"
        '
        'LabelTopExtensionRight
        '
        Me.LabelTopExtensionRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelTopExtensionRight.AutoSize = True
        Me.LabelTopExtensionRight.Location = New System.Drawing.Point(148, 32)
        Me.LabelTopExtensionRight.MuiFormat = "({0})"
        Me.LabelTopExtensionRight.Name = "LabelTopExtensionRight"
        Me.LabelTopExtensionRight.Size = New System.Drawing.Size(74, 13)
        Me.LabelTopExtensionRight.TabIndex = 47
        Me.LabelTopExtensionRight.Text = "(by right rafter)"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.LabelZDirectionOffset, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBoxZDirectionOffset, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.PictureBoxZOffsetLock, 2, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(211, 26)
        Me.TableLayoutPanel7.TabIndex = 69
        '
        'LabelZDirectionOffset
        '
        Me.LabelZDirectionOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelZDirectionOffset.AutoSize = True
        Me.LabelZDirectionOffset.Location = New System.Drawing.Point(3, 6)
        Me.LabelZDirectionOffset.Name = "LabelZDirectionOffset"
        Me.LabelZDirectionOffset.Size = New System.Drawing.Size(139, 13)
        Me.LabelZDirectionOffset.TabIndex = 46
        Me.LabelZDirectionOffset.Text = "Calculated z-Direction offset"
        '
        'TextBoxZDirectionOffset
        '
        Me.TextBoxZDirectionOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxZDirectionOffset.Location = New System.Drawing.Point(148, 3)
        Me.TextBoxZDirectionOffset.Name = "TextBoxZDirectionOffset"
        Me.TextBoxZDirectionOffset.ReadOnly = True
        Me.TextBoxZDirectionOffset.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxZDirectionOffset.TabIndex = 47
        Me.TextBoxZDirectionOffset.Text = "000.00"
        '
        'PictureBoxZOffsetLock
        '
        Me.PictureBoxZOffsetLock.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBoxZOffsetLock.Image = CType(resources.GetObject("PictureBoxZOffsetLock.Image"), System.Drawing.Image)
        Me.PictureBoxZOffsetLock.Location = New System.Drawing.Point(197, 5)
        Me.PictureBoxZOffsetLock.Name = "PictureBoxZOffsetLock"
        Me.PictureBoxZOffsetLock.Size = New System.Drawing.Size(11, 15)
        Me.PictureBoxZOffsetLock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxZOffsetLock.TabIndex = 66
        Me.PictureBoxZOffsetLock.TabStop = False
        Me.PictureBoxZOffsetLock.Visible = False
        '
        'GroupBoxStartHipValleyBeams
        '
        Me.GroupBoxStartHipValleyBeams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxStartHipValleyBeams.AutoSize = True
        Me.GroupBoxStartHipValleyBeams.Controls.Add(Me.TableLayoutPanel9)
        Me.GroupBoxStartHipValleyBeams.Controls.Add(Me.RadioButtonStartHipValleyModify)
        Me.GroupBoxStartHipValleyBeams.Controls.Add(Me.RadioButtonStartHipValleyReadOnly)
        Me.GroupBoxStartHipValleyBeams.Controls.Add(Me.MuiGroupBoxWrapper5)
        Me.GroupBoxStartHipValleyBeams.Location = New System.Drawing.Point(234, 3)
        Me.GroupBoxStartHipValleyBeams.MuiVariant = "Start"
        Me.GroupBoxStartHipValleyBeams.Name = "GroupBoxStartHipValleyBeams"
        Me.GroupBoxStartHipValleyBeams.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxStartHipValleyBeams.Size = New System.Drawing.Size(185, 279)
        Me.GroupBoxStartHipValleyBeams.TabIndex = 64
        Me.GroupBoxStartHipValleyBeams.TabStop = False
        Me.GroupBoxStartHipValleyBeams.Text = "Start hip/valley rafters"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 3
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxSeatCutCRS, 2, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxSeatCutCLS, 1, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartLeftHipValley, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartHipValleySeatCut, 0, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartRightHipValley, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartHipValleyHCut, 0, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxHCutCRS, 2, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxHCutCLS, 1, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartHipValleyB, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxBCLS, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxBCRS, 2, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxHCRS, 2, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxSlopeCRS, 2, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxHCLS, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartHipValleyH, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartHipValleySlopeAngle, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxSlopeCLS, 1, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelStartHipValleyEndCut, 0, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxEndCutCLS, 1, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBoxEndCutCRS, 2, 6)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(6, 65)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 7
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(173, 172)
        Me.TableLayoutPanel9.TabIndex = 65
        '
        'TextBoxSeatCutCRS
        '
        Me.TextBoxSeatCutCRS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSeatCutCRS.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeatCutCRS.Location = New System.Drawing.Point(121, 123)
        Me.TextBoxSeatCutCRS.Name = "TextBoxSeatCutCRS"
        Me.TextBoxSeatCutCRS.ReadOnly = True
        Me.TextBoxSeatCutCRS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSeatCutCRS.TabIndex = 77
        Me.TextBoxSeatCutCRS.Text = "000.00"
        '
        'TextBoxSeatCutCLS
        '
        Me.TextBoxSeatCutCLS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSeatCutCLS.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeatCutCLS.Location = New System.Drawing.Point(72, 123)
        Me.TextBoxSeatCutCLS.Name = "TextBoxSeatCutCLS"
        Me.TextBoxSeatCutCLS.ReadOnly = True
        Me.TextBoxSeatCutCLS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSeatCutCLS.TabIndex = 78
        Me.TextBoxSeatCutCLS.Text = "000.00"
        '
        'LabelStartLeftHipValley
        '
        Me.LabelStartLeftHipValley.AutoSize = True
        Me.LabelStartLeftHipValley.Location = New System.Drawing.Point(72, 0)
        Me.LabelStartLeftHipValley.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelStartLeftHipValley.MuiVariant = "Hip"
        Me.LabelStartLeftHipValley.Name = "LabelStartLeftHipValley"
        Me.LabelStartLeftHipValley.Size = New System.Drawing.Size(42, 13)
        Me.LabelStartLeftHipValley.TabIndex = 45
        Me.LabelStartLeftHipValley.Text = "Left hip"
        '
        'LabelStartHipValleySeatCut
        '
        Me.LabelStartHipValleySeatCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelStartHipValleySeatCut.AutoSize = True
        Me.LabelStartHipValleySeatCut.Location = New System.Drawing.Point(19, 126)
        Me.LabelStartHipValleySeatCut.MuiName = "LabelSeatCut"
        Me.LabelStartHipValleySeatCut.Name = "LabelStartHipValleySeatCut"
        Me.LabelStartHipValleySeatCut.Size = New System.Drawing.Size(47, 13)
        Me.LabelStartHipValleySeatCut.TabIndex = 76
        Me.LabelStartHipValleySeatCut.Text = "Seat cut"
        '
        'LabelStartRightHipValley
        '
        Me.LabelStartRightHipValley.AutoSize = True
        Me.LabelStartRightHipValley.Location = New System.Drawing.Point(121, 0)
        Me.LabelStartRightHipValley.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelStartRightHipValley.MuiVariant = "Hip"
        Me.LabelStartRightHipValley.Name = "LabelStartRightHipValley"
        Me.LabelStartRightHipValley.Size = New System.Drawing.Size(49, 13)
        Me.LabelStartRightHipValley.TabIndex = 46
        Me.LabelStartRightHipValley.Text = "Right hip"
        '
        'LabelStartHipValleyHCut
        '
        Me.LabelStartHipValleyHCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelStartHipValleyHCut.AutoSize = True
        Me.LabelStartHipValleyHCut.Location = New System.Drawing.Point(35, 100)
        Me.LabelStartHipValleyHCut.Name = "LabelStartHipValleyHCut"
        Me.LabelStartHipValleyHCut.Size = New System.Drawing.Size(31, 13)
        Me.LabelStartHipValleyHCut.TabIndex = 59
        Me.LabelStartHipValleyHCut.Text = "h cut"
        '
        'TextBoxHCutCRS
        '
        Me.TextBoxHCutCRS.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHCutCRS.Location = New System.Drawing.Point(121, 97)
        Me.TextBoxHCutCRS.Name = "TextBoxHCutCRS"
        Me.TextBoxHCutCRS.ReadOnly = True
        Me.TextBoxHCutCRS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutCRS.TabIndex = 60
        Me.TextBoxHCutCRS.Text = "000.00"
        '
        'TextBoxHCutCLS
        '
        Me.TextBoxHCutCLS.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHCutCLS.Location = New System.Drawing.Point(72, 97)
        Me.TextBoxHCutCLS.Name = "TextBoxHCutCLS"
        Me.TextBoxHCutCLS.ReadOnly = True
        Me.TextBoxHCutCLS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCutCLS.TabIndex = 58
        Me.TextBoxHCutCLS.Text = "000.00"
        '
        'LabelStartHipValleyB
        '
        Me.LabelStartHipValleyB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelStartHipValleyB.AutoSize = True
        Me.LabelStartHipValleyB.Location = New System.Drawing.Point(53, 22)
        Me.LabelStartHipValleyB.MuiName = "LabelB"
        Me.LabelStartHipValleyB.Name = "LabelStartHipValleyB"
        Me.LabelStartHipValleyB.Size = New System.Drawing.Size(13, 13)
        Me.LabelStartHipValleyB.TabIndex = 62
        Me.LabelStartHipValleyB.Text = "b"
        '
        'TextBoxBCLS
        '
        Me.TextBoxBCLS.Location = New System.Drawing.Point(72, 19)
        Me.TextBoxBCLS.Name = "TextBoxBCLS"
        Me.TextBoxBCLS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxBCLS.TabIndex = 61
        Me.TextBoxBCLS.Text = "000.00"
        '
        'TextBoxBCRS
        '
        Me.TextBoxBCRS.Location = New System.Drawing.Point(121, 19)
        Me.TextBoxBCRS.Name = "TextBoxBCRS"
        Me.TextBoxBCRS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxBCRS.TabIndex = 63
        Me.TextBoxBCRS.Text = "000.00"
        '
        'TextBoxHCRS
        '
        Me.TextBoxHCRS.Location = New System.Drawing.Point(121, 45)
        Me.TextBoxHCRS.Name = "TextBoxHCRS"
        Me.TextBoxHCRS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCRS.TabIndex = 49
        Me.TextBoxHCRS.Text = "000.00"
        '
        'TextBoxSlopeCRS
        '
        Me.TextBoxSlopeCRS.Location = New System.Drawing.Point(121, 71)
        Me.TextBoxSlopeCRS.Name = "TextBoxSlopeCRS"
        Me.TextBoxSlopeCRS.ReadOnly = True
        Me.TextBoxSlopeCRS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSlopeCRS.TabIndex = 52
        Me.TextBoxSlopeCRS.Text = "00.000"
        '
        'TextBoxHCLS
        '
        Me.TextBoxHCLS.Location = New System.Drawing.Point(72, 45)
        Me.TextBoxHCLS.Name = "TextBoxHCLS"
        Me.TextBoxHCLS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxHCLS.TabIndex = 47
        Me.TextBoxHCLS.Text = "000.00"
        '
        'LabelStartHipValleyH
        '
        Me.LabelStartHipValleyH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelStartHipValleyH.AutoSize = True
        Me.LabelStartHipValleyH.Location = New System.Drawing.Point(3, 48)
        Me.LabelStartHipValleyH.MuiName = "LabelH"
        Me.LabelStartHipValleyH.Name = "LabelStartHipValleyH"
        Me.LabelStartHipValleyH.Size = New System.Drawing.Size(63, 13)
        Me.LabelStartHipValleyH.TabIndex = 48
        Me.LabelStartHipValleyH.Text = "Depth (h, d)"
        '
        'LabelStartHipValleySlopeAngle
        '
        Me.LabelStartHipValleySlopeAngle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelStartHipValleySlopeAngle.AutoSize = True
        Me.LabelStartHipValleySlopeAngle.Location = New System.Drawing.Point(3, 74)
        Me.LabelStartHipValleySlopeAngle.MuiName = "LabelSlopeAngle"
        Me.LabelStartHipValleySlopeAngle.Name = "LabelStartHipValleySlopeAngle"
        Me.LabelStartHipValleySlopeAngle.Size = New System.Drawing.Size(63, 13)
        Me.LabelStartHipValleySlopeAngle.TabIndex = 51
        Me.LabelStartHipValleySlopeAngle.Text = "Slope angle"
        '
        'TextBoxSlopeCLS
        '
        Me.TextBoxSlopeCLS.Location = New System.Drawing.Point(72, 71)
        Me.TextBoxSlopeCLS.Name = "TextBoxSlopeCLS"
        Me.TextBoxSlopeCLS.ReadOnly = True
        Me.TextBoxSlopeCLS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSlopeCLS.TabIndex = 50
        Me.TextBoxSlopeCLS.Text = "00.000"
        '
        'LabelStartHipValleyEndCut
        '
        Me.LabelStartHipValleyEndCut.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelStartHipValleyEndCut.AutoSize = True
        Me.LabelStartHipValleyEndCut.Location = New System.Drawing.Point(22, 152)
        Me.LabelStartHipValleyEndCut.Name = "LabelStartHipValleyEndCut"
        Me.LabelStartHipValleyEndCut.Size = New System.Drawing.Size(44, 13)
        Me.LabelStartHipValleyEndCut.TabIndex = 54
        Me.LabelStartHipValleyEndCut.Text = "End cut"
        '
        'TextBoxEndCutCLS
        '
        Me.TextBoxEndCutCLS.Location = New System.Drawing.Point(72, 149)
        Me.TextBoxEndCutCLS.Name = "TextBoxEndCutCLS"
        Me.TextBoxEndCutCLS.ReadOnly = True
        Me.TextBoxEndCutCLS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxEndCutCLS.TabIndex = 53
        Me.TextBoxEndCutCLS.Text = "000.00"
        '
        'TextBoxEndCutCRS
        '
        Me.TextBoxEndCutCRS.Location = New System.Drawing.Point(121, 149)
        Me.TextBoxEndCutCRS.Name = "TextBoxEndCutCRS"
        Me.TextBoxEndCutCRS.ReadOnly = True
        Me.TextBoxEndCutCRS.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxEndCutCRS.TabIndex = 55
        Me.TextBoxEndCutCRS.Text = "000.00"
        '
        'RadioButtonStartHipValleyModify
        '
        Me.RadioButtonStartHipValleyModify.AutoSize = True
        Me.RadioButtonStartHipValleyModify.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonStartHipValleyModify.MuiName = "RadioButtonRafterModify"
        Me.RadioButtonStartHipValleyModify.Name = "RadioButtonStartHipValleyModify"
        Me.RadioButtonStartHipValleyModify.Size = New System.Drawing.Size(88, 17)
        Me.RadioButtonStartHipValleyModify.TabIndex = 64
        Me.RadioButtonStartHipValleyModify.TabStop = True
        Me.RadioButtonStartHipValleyModify.Text = "Modify rafters"
        Me.RadioButtonStartHipValleyModify.UseVisualStyleBackColor = True
        '
        'RadioButtonStartHipValleyReadOnly
        '
        Me.RadioButtonStartHipValleyReadOnly.AutoSize = True
        Me.RadioButtonStartHipValleyReadOnly.Checked = True
        Me.RadioButtonStartHipValleyReadOnly.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonStartHipValleyReadOnly.MuiName = "RadioButtonRafterReadOnly"
        Me.RadioButtonStartHipValleyReadOnly.Name = "RadioButtonStartHipValleyReadOnly"
        Me.RadioButtonStartHipValleyReadOnly.Size = New System.Drawing.Size(129, 17)
        Me.RadioButtonStartHipValleyReadOnly.TabIndex = 56
        Me.RadioButtonStartHipValleyReadOnly.TabStop = True
        Me.RadioButtonStartHipValleyReadOnly.Text = "Read data from model"
        Me.RadioButtonStartHipValleyReadOnly.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper5
        '
        Me.MuiGroupBoxWrapper5.AutoSize = True
        Me.MuiGroupBoxWrapper5.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper5.Name = "MuiGroupBoxWrapper5"
        Me.MuiGroupBoxWrapper5.Size = New System.Drawing.Size(129, 13)
        Me.MuiGroupBoxWrapper5.TabIndex = 66
        Me.MuiGroupBoxWrapper5.Text = "MuiGBWrStartHipValley"
        '
        'ImageListBeamTypeCentered
        '
        Me.ImageListBeamTypeCentered.ImageStream = CType(resources.GetObject("ImageListBeamTypeCentered.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeamTypeCentered.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeamTypeCentered.Images.SetKeyName(0, "12_girder_centered.png")
        Me.ImageListBeamTypeCentered.Images.SetKeyName(1, "22_bearing_centered.png")
        Me.ImageListBeamTypeCentered.Images.SetKeyName(2, "32_top_ext_centered.png")
        Me.ImageListBeamTypeCentered.Images.SetKeyName(3, "42_top_cut_centered.png")
        '
        'CheckBoxUpdateRoofRafterSystems
        '
        Me.CheckBoxUpdateRoofRafterSystems.AutoSize = True
        Me.CheckBoxUpdateRoofRafterSystems.Location = New System.Drawing.Point(90, 7)
        Me.CheckBoxUpdateRoofRafterSystems.Name = "CheckBoxUpdateRoofRafterSystems"
        Me.CheckBoxUpdateRoofRafterSystems.Size = New System.Drawing.Size(171, 17)
        Me.CheckBoxUpdateRoofRafterSystems.TabIndex = 65
        Me.CheckBoxUpdateRoofRafterSystems.Text = "Update common rafter systems"
        Me.CheckBoxUpdateRoofRafterSystems.UseVisualStyleBackColor = True
        Me.CheckBoxUpdateRoofRafterSystems.Visible = False
        '
        'GroupBoxPickRidge
        '
        Me.GroupBoxPickRidge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPickRidge.AutoSize = True
        Me.GroupBoxPickRidge.Controls.Add(Me.LabelSourceRidgeOffset)
        Me.GroupBoxPickRidge.Controls.Add(Me.LabelSourceRidgeDimensions)
        Me.GroupBoxPickRidge.Controls.Add(Me.LabelSourceRidgeSelected)
        Me.GroupBoxPickRidge.Controls.Add(Me.ButtonPickSourceRidge)
        Me.GroupBoxPickRidge.Controls.Add(Me.MuiGroupBoxWrapper2)
        Me.GroupBoxPickRidge.Location = New System.Drawing.Point(3, 249)
        Me.GroupBoxPickRidge.Name = "GroupBoxPickRidge"
        Me.GroupBoxPickRidge.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxPickRidge.Size = New System.Drawing.Size(169, 114)
        Me.GroupBoxPickRidge.TabIndex = 67
        Me.GroupBoxPickRidge.TabStop = False
        Me.GroupBoxPickRidge.Text = "Source ridge"
        '
        'LabelSourceRidgeOffset
        '
        Me.LabelSourceRidgeOffset.AutoSize = True
        Me.LabelSourceRidgeOffset.Location = New System.Drawing.Point(6, 51)
        Me.LabelSourceRidgeOffset.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelSourceRidgeOffset.Name = "LabelSourceRidgeOffset"
        Me.LabelSourceRidgeOffset.Size = New System.Drawing.Size(133, 13)
        Me.LabelSourceRidgeOffset.TabIndex = 68
        Me.LabelSourceRidgeOffset.Text = "Z-Direction offset: 0000.00"
        '
        'LabelSourceRidgeDimensions
        '
        Me.LabelSourceRidgeDimensions.AutoSize = True
        Me.LabelSourceRidgeDimensions.Location = New System.Drawing.Point(6, 35)
        Me.LabelSourceRidgeDimensions.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelSourceRidgeDimensions.Name = "LabelSourceRidgeDimensions"
        Me.LabelSourceRidgeDimensions.Size = New System.Drawing.Size(108, 13)
        Me.LabelSourceRidgeDimensions.TabIndex = 67
        Me.LabelSourceRidgeDimensions.Text = "Dimensions: 000x000"
        '
        'LabelSourceRidgeSelected
        '
        Me.LabelSourceRidgeSelected.AutoSize = True
        Me.LabelSourceRidgeSelected.Location = New System.Drawing.Point(6, 19)
        Me.LabelSourceRidgeSelected.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelSourceRidgeSelected.MuiVariant = "NotSelected"
        Me.LabelSourceRidgeSelected.Name = "LabelSourceRidgeSelected"
        Me.LabelSourceRidgeSelected.Size = New System.Drawing.Size(157, 13)
        Me.LabelSourceRidgeSelected.TabIndex = 66
        Me.LabelSourceRidgeSelected.Text = "Source ridge beam not selected"
        '
        'ButtonPickSourceRidge
        '
        Me.ButtonPickSourceRidge.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButtonPickSourceRidge.Location = New System.Drawing.Point(18, 75)
        Me.ButtonPickSourceRidge.Name = "ButtonPickSourceRidge"
        Me.ButtonPickSourceRidge.Size = New System.Drawing.Size(132, 23)
        Me.ButtonPickSourceRidge.TabIndex = 64
        Me.ButtonPickSourceRidge.Text = "Pick source ridge"
        Me.ButtonPickSourceRidge.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper2
        '
        Me.MuiGroupBoxWrapper2.AutoSize = True
        Me.MuiGroupBoxWrapper2.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper2.Name = "MuiGroupBoxWrapper2"
        Me.MuiGroupBoxWrapper2.Size = New System.Drawing.Size(125, 13)
        Me.MuiGroupBoxWrapper2.TabIndex = 69
        Me.MuiGroupBoxWrapper2.Text = "MuiGBWrSourceRidge"
        '
        'GroupBoxRidgeVerticalPosition
        '
        Me.GroupBoxRidgeVerticalPosition.AutoSize = True
        Me.GroupBoxRidgeVerticalPosition.Controls.Add(Me.ComboBoxBeamType)
        Me.GroupBoxRidgeVerticalPosition.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxRidgeVerticalPosition.Name = "GroupBoxRidgeVerticalPosition"
        Me.GroupBoxRidgeVerticalPosition.Size = New System.Drawing.Size(292, 302)
        Me.GroupBoxRidgeVerticalPosition.TabIndex = 69
        Me.GroupBoxRidgeVerticalPosition.TabStop = False
        Me.GroupBoxRidgeVerticalPosition.Text = "Ridge vertical positioning"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel11.SetColumnSpan(Me.TableLayoutPanel3, 2)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxRafterBeams, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxStartHipValleyBeams, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxEndHipValleyBeams, 2, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 456)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(613, 285)
        Me.TableLayoutPanel3.TabIndex = 71
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel16, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBoxRidgeVerticalPosition, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(328, 341)
        Me.TableLayoutPanel5.TabIndex = 73
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.AutoSize = True
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.Controls.Add(Me.LabelBeamType, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.ComboBoxBeamTypeForInsert, 1, 0)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(3, 311)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(322, 27)
        Me.TableLayoutPanel16.TabIndex = 70
        '
        'LabelBeamType
        '
        Me.LabelBeamType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelBeamType.AutoSize = True
        Me.LabelBeamType.Location = New System.Drawing.Point(3, 7)
        Me.LabelBeamType.MuiFormat = "{0}:"
        Me.LabelBeamType.Name = "LabelBeamType"
        Me.LabelBeamType.Size = New System.Drawing.Size(60, 13)
        Me.LabelBeamType.TabIndex = 28
        Me.LabelBeamType.Text = "Beam type:"
        '
        'ComboBoxBeamTypeForInsert
        '
        Me.ComboBoxBeamTypeForInsert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxBeamTypeForInsert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamTypeForInsert.FormattingEnabled = True
        Me.ComboBoxBeamTypeForInsert.Location = New System.Drawing.Point(69, 3)
        Me.ComboBoxBeamTypeForInsert.Name = "ComboBoxBeamTypeForInsert"
        Me.ComboBoxBeamTypeForInsert.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxBeamTypeForInsert.TabIndex = 29
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBoxRidgeHorizontalPosition, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel14, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel15, 0, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(337, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(454, 447)
        Me.TableLayoutPanel4.TabIndex = 72
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel14.AutoSize = True
        Me.TableLayoutPanel14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.Controls.Add(Me.GroupBoxPickRidge, 0, 0)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(279, 81)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(175, 366)
        Me.TableLayoutPanel14.TabIndex = 69
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.Controls.Add(Me.GroupBoxTopExtension, 0, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.GroupBoxTopCut, 0, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.GroupBoxDimensions, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.GroupBoxZDirectionOffset, 0, 1)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 81)
        Me.TableLayoutPanel15.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 4
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(279, 366)
        Me.TableLayoutPanel15.TabIndex = 68
        '
        'GroupBoxTopExtension
        '
        Me.GroupBoxTopExtension.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxTopExtension.AutoSize = True
        Me.GroupBoxTopExtension.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxTopExtension.Controls.Add(Me.TableLayoutPanel12)
        Me.GroupBoxTopExtension.Controls.Add(Me.MuiGroupBoxWrapper7)
        Me.GroupBoxTopExtension.Location = New System.Drawing.Point(3, 209)
        Me.GroupBoxTopExtension.Name = "GroupBoxTopExtension"
        Me.GroupBoxTopExtension.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxTopExtension.Size = New System.Drawing.Size(273, 87)
        Me.GroupBoxTopExtension.TabIndex = 0
        Me.GroupBoxTopExtension.TabStop = False
        Me.GroupBoxTopExtension.Text = "Top extension"
        '
        'MuiGroupBoxWrapper7
        '
        Me.MuiGroupBoxWrapper7.AutoSize = True
        Me.MuiGroupBoxWrapper7.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper7.Name = "MuiGroupBoxWrapper7"
        Me.MuiGroupBoxWrapper7.Size = New System.Drawing.Size(128, 13)
        Me.MuiGroupBoxWrapper7.TabIndex = 0
        Me.MuiGroupBoxWrapper7.Text = "MuiGroupBoxWrapper7"
        '
        'GroupBoxTopCut
        '
        Me.GroupBoxTopCut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxTopCut.AutoSize = True
        Me.GroupBoxTopCut.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxTopCut.Controls.Add(Me.TableLayoutPanel13)
        Me.GroupBoxTopCut.Controls.Add(Me.MuiGroupBoxWrapper8)
        Me.GroupBoxTopCut.Location = New System.Drawing.Point(3, 302)
        Me.GroupBoxTopCut.Name = "GroupBoxTopCut"
        Me.GroupBoxTopCut.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxTopCut.Size = New System.Drawing.Size(273, 61)
        Me.GroupBoxTopCut.TabIndex = 1
        Me.GroupBoxTopCut.TabStop = False
        Me.GroupBoxTopCut.Text = "Top cut"
        '
        'MuiGroupBoxWrapper8
        '
        Me.MuiGroupBoxWrapper8.AutoSize = True
        Me.MuiGroupBoxWrapper8.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper8.Name = "MuiGroupBoxWrapper8"
        Me.MuiGroupBoxWrapper8.Size = New System.Drawing.Size(128, 13)
        Me.MuiGroupBoxWrapper8.TabIndex = 0
        Me.MuiGroupBoxWrapper8.Text = "MuiGroupBoxWrapper8"
        '
        'GroupBoxZDirectionOffset
        '
        Me.GroupBoxZDirectionOffset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxZDirectionOffset.AutoSize = True
        Me.GroupBoxZDirectionOffset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxZDirectionOffset.Controls.Add(Me.TableLayoutPanel7)
        Me.GroupBoxZDirectionOffset.Controls.Add(Me.MuiGroupBoxWrapper9)
        Me.GroupBoxZDirectionOffset.Location = New System.Drawing.Point(3, 142)
        Me.GroupBoxZDirectionOffset.Name = "GroupBoxZDirectionOffset"
        Me.GroupBoxZDirectionOffset.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxZDirectionOffset.Size = New System.Drawing.Size(273, 61)
        Me.GroupBoxZDirectionOffset.TabIndex = 1
        Me.GroupBoxZDirectionOffset.TabStop = False
        Me.GroupBoxZDirectionOffset.Text = "Z-Direction offset"
        '
        'MuiGroupBoxWrapper9
        '
        Me.MuiGroupBoxWrapper9.AutoSize = True
        Me.MuiGroupBoxWrapper9.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper9.Name = "MuiGroupBoxWrapper9"
        Me.MuiGroupBoxWrapper9.Size = New System.Drawing.Size(128, 13)
        Me.MuiGroupBoxWrapper9.TabIndex = 0
        Me.MuiGroupBoxWrapper9.Text = "MuiGroupBoxWrapper9"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel1, 1, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 3
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(794, 779)
        Me.TableLayoutPanel11.TabIndex = 74
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.CheckBoxAdvancedCornerRafterBeams)
        Me.Panel1.Controls.Add(Me.CheckBoxUpdateRoofRafterSystems)
        Me.Panel1.Location = New System.Drawing.Point(3, 747)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(264, 29)
        Me.Panel1.TabIndex = 75
        '
        'FormRidge
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(1042, 887)
        Me.Controls.Add(Me.TableLayoutPanel11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.Name = "FormRidge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ridge"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBoxRafterBeams.ResumeLayout(False)
        Me.GroupBoxRafterBeams.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.GroupBoxEndHipValleyBeams.ResumeLayout(False)
        Me.GroupBoxEndHipValleyBeams.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.GroupBoxRidgeHorizontalPosition.ResumeLayout(False)
        Me.GroupBoxRidgeHorizontalPosition.PerformLayout()
        Me.GroupBoxDimensions.ResumeLayout(False)
        Me.GroupBoxDimensions.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.PictureBoxZOffsetLock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxStartHipValleyBeams.ResumeLayout(False)
        Me.GroupBoxStartHipValleyBeams.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.GroupBoxPickRidge.ResumeLayout(False)
        Me.GroupBoxPickRidge.PerformLayout()
        Me.GroupBoxRidgeVerticalPosition.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.GroupBoxTopExtension.ResumeLayout(False)
        Me.GroupBoxTopExtension.PerformLayout()
        Me.GroupBoxTopCut.ResumeLayout(False)
        Me.GroupBoxTopCut.PerformLayout()
        Me.GroupBoxZDirectionOffset.ResumeLayout(False)
        Me.GroupBoxZDirectionOffset.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
