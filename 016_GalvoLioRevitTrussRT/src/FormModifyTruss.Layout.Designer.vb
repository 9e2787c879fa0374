Partial Class FormModifyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormModifyTruss))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.TextBoxPitchLeft = New Tallenex.Gui.Forms.GuiTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxNewFamilyName = New System.Windows.Forms.TextBox()
        Me.TextBoxNewFamilyNameCustomPart = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxCreateAllTypes = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUpdateTruss = New System.Windows.Forms.CheckBox()
        Me.CheckBoxReplaceWithNewFamily = New System.Windows.Forms.CheckBox()
        Me.RadioButtonChangeType = New System.Windows.Forms.RadioButton()
        Me.ComboBoxTrussType = New Tallenex.Gui.Forms.GuiComboBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxUpdateFamily = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUpdateType = New System.Windows.Forms.CheckBox()
        Me.RadioButtonNewFamily = New System.Windows.Forms.RadioButton()
        Me.GroupBoxTrussConfigurationBySide = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelLeftMiddleRight = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxPitchBottomRightCalc = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxPitchBottomLeftCalc = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelPitchBottomCalc = New System.Windows.Forms.Label()
        Me.TextBoxHeelHeightRight = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxRidgeDist = New Tallenex.Gui.Forms.GuiTextBox()
        Me.ButtonUpdateRidgeFromLine = New System.Windows.Forms.Button()
        Me.ComboBoxWebProfile3Right = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.ImageListWebProfileRightMulti = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxHeelHeightLeft = New Tallenex.Gui.Forms.GuiTextBox()
        Me.ComboBoxWebProfile3Left = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.ImageListWebProfileLeftMulti = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelHiddenContainer = New System.Windows.Forms.Panel()
        Me.CheckBoxSetRidgeDist = New System.Windows.Forms.CheckBox()
        Me.ComboBoxWebProfile2Right = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.LabelStart = New System.Windows.Forms.Label()
        Me.ComboBoxWebProfile2Left = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.LabelEnd = New System.Windows.Forms.Label()
        Me.LabelWebProfile2 = New System.Windows.Forms.Label()
        Me.LabelMiddle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxPitchRight = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxPitchBottomLeft = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxPitchBottomRight = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelPitchBottom = New System.Windows.Forms.Label()
        Me.CheckBoxOverhangFramingStart = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOverhangFramingEnd = New System.Windows.Forms.CheckBox()
        Me.TextBoxOverhangStart = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxOverhangEnd = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelCut = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxCutStart = New System.Windows.Forms.CheckBox()
        Me.TextBoxCutStartAngle = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxCutEnd = New System.Windows.Forms.CheckBox()
        Me.TextBoxCutEndAngle = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelWebProfile1 = New System.Windows.Forms.Label()
        Me.ComboBoxWebProfile1Left = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.ImageListWebProfileLeft = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxWebProfile1Middle = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.ImageListWebProfileMiddle = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxWebProfile1Right = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.ImageListWebProfileRight = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckBoxSetOverhang = New System.Windows.Forms.CheckBox()
        Me.LabelWebProfile3 = New System.Windows.Forms.Label()
        Me.LabelHeelHeightLeftRight = New System.Windows.Forms.Label()
        Me.CheckBoxFlatStart = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFlatEnd = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxHeelHeight = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelHeelHeight = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonSupportTypeEndWeb = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSupportTypeBottomChord = New System.Windows.Forms.RadioButton()
        Me.LabelSupportType = New System.Windows.Forms.Label()
        Me.TextBoxOverhang = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxRoofRidgeDist = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxSetBack = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelRoofRidgeDist = New System.Windows.Forms.Label()
        Me.LabelSetBack = New System.Windows.Forms.Label()
        Me.ButtonCantileverSettings = New System.Windows.Forms.Button()
        Me.CheckBoxCantilever = New System.Windows.Forms.CheckBox()
        Me.LabelTrussSystem = New System.Windows.Forms.Label()
        Me.ComboBoxTrussSystem = New Tallenex.Gui.Forms.GuiComboBox()
        Me.LabelPitchSide = New System.Windows.Forms.Label()
        Me.TextBoxPitchSide = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelJackSideEnd = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonJackSide = New System.Windows.Forms.RadioButton()
        Me.RadioButtonJackEnd = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonJackLeft = New System.Windows.Forms.RadioButton()
        Me.RadioButtonJackRight = New System.Windows.Forms.RadioButton()
        Me.LabelJackLeftRight = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonTrussTruss = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTrussRafter = New System.Windows.Forms.RadioButton()
        Me.ButtonJackTrussSettings = New System.Windows.Forms.Button()
        Me.ButtonOverhangFramingSettings = New System.Windows.Forms.Button()
        Me.LabelHeelHeightTrue = New System.Windows.Forms.Label()
        Me.TextBoxHeelHeightTrue = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelPitchEnd = New System.Windows.Forms.Label()
        Me.TextBoxPitchEnd = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxCopeTruss = New System.Windows.Forms.CheckBox()
        Me.TextBoxCopingDistance = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelTrueNumber = New System.Windows.Forms.Label()
        Me.TextBoxTrueNumber = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxLength = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxButtCut = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelSpacing = New System.Windows.Forms.Label()
        Me.TextBoxSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelNumber = New System.Windows.Forms.Label()
        Me.TextBoxNumber = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxGirder = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxSplitAndSupport = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelSplitAndSupport = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxMakeSlopedRight = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMakeSlopedLeft = New System.Windows.Forms.CheckBox()
        Me.LabelMakeSloped = New System.Windows.Forms.Label()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxSplitMiddleDist = New Tallenex.Gui.Forms.GuiTextBox()
        Me.ButtonUpdateSplitMiddleFromLine = New System.Windows.Forms.Button()
        Me.CheckBoxSplitMiddle = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxSupportRight = New System.Windows.Forms.CheckBox()
        Me.ButtonUpdateSupportRightFromLine = New System.Windows.Forms.Button()
        Me.TextBoxSupportRightDist = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelStart1 = New System.Windows.Forms.Label()
        Me.LabelEnd1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxSupportLeft = New System.Windows.Forms.CheckBox()
        Me.ButtonUpdateSupportLeftFromLine = New System.Windows.Forms.Button()
        Me.TextBoxSupportLeftDist = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelSupportDist = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonUpdateTrussFromRoof = New System.Windows.Forms.Button()
        Me.CheckBoxRoofTopFaces = New System.Windows.Forms.CheckBox()
        Me.GroupBoxTrussConfigurationOther = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxUpdateFromRoof = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.GroupBoxTrussConfigurationBySide.SuspendLayout()
        Me.TableLayoutPanelLeftMiddleRight.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.GroupBoxSplitAndSupport.SuspendLayout()
        Me.TableLayoutPanelSplitAndSupport.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.GroupBoxTrussConfigurationOther.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.GroupBoxUpdateFromRoof.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(395, 186)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.MinimumSize = New System.Drawing.Size(70, 0)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(76, 3)
        Me.ButtonCancel.MinimumSize = New System.Drawing.Size(70, 0)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'TextBoxPitchLeft
        '
        Me.TextBoxPitchLeft.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxPitchLeft.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitchLeft.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchLeft.GuiHardMetricMin = 1.0R
        Me.TextBoxPitchLeft.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchLeft.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchLeft.Location = New System.Drawing.Point(204, 21)
        Me.TextBoxPitchLeft.Name = "TextBoxPitchLeft"
        Me.TextBoxPitchLeft.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchLeft.TabIndex = 86
        Me.TextBoxPitchLeft.Text = "45,000"
        Me.TextBoxPitchLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel12)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBox3.Size = New System.Drawing.Size(538, 177)
        Me.GroupBox3.TabIndex = 88
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Truss family and type"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.AutoSize = True
        Me.TableLayoutPanel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel13, 1, 4)
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel10, 1, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.RadioButtonChangeType, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.ComboBoxTrussType, 1, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel8, 1, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.RadioButtonNewFamily, 0, 3)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 6
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(526, 145)
        Me.TableLayoutPanel12.TabIndex = 102
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.AutoSize = True
        Me.TableLayoutPanel13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.Controls.Add(Me.TextBoxNewFamilyName, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBoxNewFamilyNameCustomPart, 1, 0)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(20, 96)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(338, 26)
        Me.TableLayoutPanel13.TabIndex = 103
        '
        'TextBoxNewFamilyName
        '
        Me.TextBoxNewFamilyName.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxNewFamilyName.Name = "TextBoxNewFamilyName"
        Me.TextBoxNewFamilyName.ReadOnly = True
        Me.TextBoxNewFamilyName.Size = New System.Drawing.Size(226, 20)
        Me.TextBoxNewFamilyName.TabIndex = 93
        Me.TextBoxNewFamilyName.Text = "I_Truss_Corner Girder Truss Arch Howe"
        '
        'TextBoxNewFamilyNameCustomPart
        '
        Me.TextBoxNewFamilyNameCustomPart.Location = New System.Drawing.Point(235, 3)
        Me.TextBoxNewFamilyNameCustomPart.MaxLength = 50
        Me.TextBoxNewFamilyNameCustomPart.Name = "TextBoxNewFamilyNameCustomPart"
        Me.TextBoxNewFamilyNameCustomPart.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxNewFamilyNameCustomPart.TabIndex = 94
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBoxCreateAllTypes, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBoxUpdateTruss, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBoxReplaceWithNewFamily, 2, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(20, 122)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(482, 23)
        Me.TableLayoutPanel10.TabIndex = 101
        '
        'CheckBoxCreateAllTypes
        '
        Me.CheckBoxCreateAllTypes.AutoSize = True
        Me.CheckBoxCreateAllTypes.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxCreateAllTypes.Name = "CheckBoxCreateAllTypes"
        Me.CheckBoxCreateAllTypes.Size = New System.Drawing.Size(127, 17)
        Me.CheckBoxCreateAllTypes.TabIndex = 97
        Me.CheckBoxCreateAllTypes.Text = "Create all family types"
        Me.CheckBoxCreateAllTypes.UseVisualStyleBackColor = True
        '
        'CheckBoxUpdateTruss
        '
        Me.CheckBoxUpdateTruss.AutoSize = True
        Me.CheckBoxUpdateTruss.Location = New System.Drawing.Point(136, 3)
        Me.CheckBoxUpdateTruss.Name = "CheckBoxUpdateTruss"
        Me.CheckBoxUpdateTruss.Size = New System.Drawing.Size(129, 17)
        Me.CheckBoxUpdateTruss.TabIndex = 99
        Me.CheckBoxUpdateTruss.Text = "Update selected truss"
        Me.CheckBoxUpdateTruss.UseVisualStyleBackColor = True
        '
        'CheckBoxReplaceWithNewFamily
        '
        Me.CheckBoxReplaceWithNewFamily.AutoSize = True
        Me.CheckBoxReplaceWithNewFamily.Location = New System.Drawing.Point(271, 3)
        Me.CheckBoxReplaceWithNewFamily.Name = "CheckBoxReplaceWithNewFamily"
        Me.CheckBoxReplaceWithNewFamily.Size = New System.Drawing.Size(208, 17)
        Me.CheckBoxReplaceWithNewFamily.TabIndex = 98
        Me.CheckBoxReplaceWithNewFamily.Text = "Replace selected truss with new family"
        Me.CheckBoxReplaceWithNewFamily.UseVisualStyleBackColor = True
        '
        'RadioButtonChangeType
        '
        Me.RadioButtonChangeType.AutoSize = True
        Me.RadioButtonChangeType.Checked = True
        Me.TableLayoutPanel12.SetColumnSpan(Me.RadioButtonChangeType, 2)
        Me.RadioButtonChangeType.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonChangeType.Name = "RadioButtonChangeType"
        Me.RadioButtonChangeType.Size = New System.Drawing.Size(74, 17)
        Me.RadioButtonChangeType.TabIndex = 91
        Me.RadioButtonChangeType.TabStop = True
        Me.RadioButtonChangeType.Text = "Truss type"
        Me.RadioButtonChangeType.UseVisualStyleBackColor = True
        '
        'ComboBoxTrussType
        '
        Me.ComboBoxTrussType.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxTrussType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTrussType.FormattingEnabled = True
        Me.ComboBoxTrussType.Location = New System.Drawing.Point(23, 26)
        Me.ComboBoxTrussType.Name = "ComboBoxTrussType"
        Me.ComboBoxTrussType.Size = New System.Drawing.Size(500, 21)
        Me.ComboBoxTrussType.Sorted = True
        Me.ComboBoxTrussType.TabIndex = 7
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.CheckBoxUpdateFamily, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.CheckBoxUpdateType, 1, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(20, 50)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(494, 23)
        Me.TableLayoutPanel8.TabIndex = 100
        '
        'CheckBoxUpdateFamily
        '
        Me.CheckBoxUpdateFamily.AutoSize = True
        Me.CheckBoxUpdateFamily.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxUpdateFamily.Name = "CheckBoxUpdateFamily"
        Me.CheckBoxUpdateFamily.Size = New System.Drawing.Size(226, 17)
        Me.CheckBoxUpdateFamily.TabIndex = 96
        Me.CheckBoxUpdateFamily.Text = "Update all family types to use new defaults"
        Me.CheckBoxUpdateFamily.UseVisualStyleBackColor = True
        '
        'CheckBoxUpdateType
        '
        Me.CheckBoxUpdateType.AutoSize = True
        Me.CheckBoxUpdateType.Location = New System.Drawing.Point(235, 3)
        Me.CheckBoxUpdateType.Name = "CheckBoxUpdateType"
        Me.CheckBoxUpdateType.Size = New System.Drawing.Size(256, 17)
        Me.CheckBoxUpdateType.TabIndex = 95
        Me.CheckBoxUpdateType.Text = "Update current type of family to use new defaults"
        Me.CheckBoxUpdateType.UseVisualStyleBackColor = True
        '
        'RadioButtonNewFamily
        '
        Me.RadioButtonNewFamily.AutoSize = True
        Me.TableLayoutPanel12.SetColumnSpan(Me.RadioButtonNewFamily, 2)
        Me.RadioButtonNewFamily.Location = New System.Drawing.Point(3, 76)
        Me.RadioButtonNewFamily.Name = "RadioButtonNewFamily"
        Me.RadioButtonNewFamily.Size = New System.Drawing.Size(93, 17)
        Me.RadioButtonNewFamily.TabIndex = 92
        Me.RadioButtonNewFamily.Text = "Save as family"
        Me.RadioButtonNewFamily.UseVisualStyleBackColor = True
        '
        'GroupBoxTrussConfigurationBySide
        '
        Me.GroupBoxTrussConfigurationBySide.AutoSize = True
        Me.GroupBoxTrussConfigurationBySide.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxTrussConfigurationBySide.Controls.Add(Me.TableLayoutPanelLeftMiddleRight)
        Me.GroupBoxTrussConfigurationBySide.Location = New System.Drawing.Point(12, 442)
        Me.GroupBoxTrussConfigurationBySide.Name = "GroupBoxTrussConfigurationBySide"
        Me.GroupBoxTrussConfigurationBySide.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxTrussConfigurationBySide.Size = New System.Drawing.Size(559, 417)
        Me.GroupBoxTrussConfigurationBySide.TabIndex = 89
        Me.GroupBoxTrussConfigurationBySide.TabStop = False
        Me.GroupBoxTrussConfigurationBySide.Text = "Truss configuration"
        '
        'TableLayoutPanelLeftMiddleRight
        '
        Me.TableLayoutPanelLeftMiddleRight.AutoSize = True
        Me.TableLayoutPanelLeftMiddleRight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelLeftMiddleRight.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanelLeftMiddleRight.ColumnCount = 4
        Me.TableLayoutPanelLeftMiddleRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelLeftMiddleRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelLeftMiddleRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelLeftMiddleRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxPitchBottomRightCalc, 3, 3)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxPitchBottomLeftCalc, 1, 3)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelPitchBottomCalc, 0, 3)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxHeelHeightRight, 3, 7)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TableLayoutPanel6, 1, 9)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile3Right, 3, 6)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxHeelHeightLeft, 1, 7)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile3Left, 1, 6)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.PanelHiddenContainer, 0, 0)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.CheckBoxSetRidgeDist, 0, 9)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile2Right, 3, 5)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelStart, 1, 0)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile2Left, 1, 5)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelEnd, 3, 0)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelWebProfile2, 0, 5)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelMiddle, 2, 0)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxPitchLeft, 1, 1)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxPitchRight, 3, 1)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxPitchBottomLeft, 1, 2)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxPitchBottomRight, 3, 2)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelPitchBottom, 0, 2)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.CheckBoxOverhangFramingStart, 1, 12)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.CheckBoxOverhangFramingEnd, 3, 12)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxOverhangStart, 1, 11)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TextBoxOverhangEnd, 3, 11)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelCut, 0, 10)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TableLayoutPanel3, 1, 10)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.TableLayoutPanel7, 3, 10)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelWebProfile1, 0, 4)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile1Left, 1, 4)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile1Middle, 2, 4)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.ComboBoxWebProfile1Right, 3, 4)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.CheckBoxSetOverhang, 0, 11)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelWebProfile3, 0, 6)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.LabelHeelHeightLeftRight, 0, 7)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.CheckBoxFlatStart, 1, 8)
        Me.TableLayoutPanelLeftMiddleRight.Controls.Add(Me.CheckBoxFlatEnd, 3, 8)
        Me.TableLayoutPanelLeftMiddleRight.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanelLeftMiddleRight.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanelLeftMiddleRight.Name = "TableLayoutPanelLeftMiddleRight"
        Me.TableLayoutPanelLeftMiddleRight.RowCount = 13
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelLeftMiddleRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelLeftMiddleRight.Size = New System.Drawing.Size(547, 385)
        Me.TableLayoutPanelLeftMiddleRight.TabIndex = 91
        '
        'TextBoxPitchBottomRightCalc
        '
        Me.TextBoxPitchBottomRightCalc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPitchBottomRightCalc.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxPitchBottomRightCalc.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchBottomRightCalc.GuiHardMetricMin = 0.0R
        Me.TextBoxPitchBottomRightCalc.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchBottomRightCalc.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchBottomRightCalc.Location = New System.Drawing.Point(413, 75)
        Me.TextBoxPitchBottomRightCalc.Name = "TextBoxPitchBottomRightCalc"
        Me.TextBoxPitchBottomRightCalc.ReadOnly = True
        Me.TextBoxPitchBottomRightCalc.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchBottomRightCalc.TabIndex = 130
        Me.TextBoxPitchBottomRightCalc.Text = "45,000"
        Me.TextBoxPitchBottomRightCalc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPitchBottomLeftCalc
        '
        Me.TextBoxPitchBottomLeftCalc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxPitchBottomLeftCalc.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxPitchBottomLeftCalc.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchBottomLeftCalc.GuiHardMetricMin = 0.0R
        Me.TextBoxPitchBottomLeftCalc.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchBottomLeftCalc.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchBottomLeftCalc.Location = New System.Drawing.Point(204, 75)
        Me.TextBoxPitchBottomLeftCalc.Name = "TextBoxPitchBottomLeftCalc"
        Me.TextBoxPitchBottomLeftCalc.ReadOnly = True
        Me.TextBoxPitchBottomLeftCalc.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchBottomLeftCalc.TabIndex = 129
        Me.TextBoxPitchBottomLeftCalc.Text = "45,000"
        Me.TextBoxPitchBottomLeftCalc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelPitchBottomCalc
        '
        Me.LabelPitchBottomCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPitchBottomCalc.AutoSize = True
        Me.LabelPitchBottomCalc.Location = New System.Drawing.Point(4, 78)
        Me.LabelPitchBottomCalc.Name = "LabelPitchBottomCalc"
        Me.LabelPitchBottomCalc.Size = New System.Drawing.Size(118, 13)
        Me.LabelPitchBottomCalc.TabIndex = 128
        Me.LabelPitchBottomCalc.Text = "Calculated bottom pitch"
        Me.LabelPitchBottomCalc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHeelHeightRight
        '
        Me.TextBoxHeelHeightRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxHeelHeightRight.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHeelHeightRight.GuiMin = 0.0R
        Me.TextBoxHeelHeightRight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxHeelHeightRight.GuiValue = 0.0R
        Me.TextBoxHeelHeightRight.Location = New System.Drawing.Point(413, 231)
        Me.TextBoxHeelHeightRight.Name = "TextBoxHeelHeightRight"
        Me.TextBoxHeelHeightRight.ReadOnly = True
        Me.TextBoxHeelHeightRight.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxHeelHeightRight.TabIndex = 126
        Me.TextBoxHeelHeightRight.Text = "0,000"
        Me.TextBoxHeelHeightRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxRidgeDist, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonUpdateRidgeFromLine, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(129, 279)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(133, 27)
        Me.TableLayoutPanel6.TabIndex = 113
        '
        'TextBoxRidgeDist
        '
        Me.TextBoxRidgeDist.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxRidgeDist.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxRidgeDist.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxRidgeDist.GuiValue = 0.0R
        Me.TextBoxRidgeDist.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxRidgeDist.Name = "TextBoxRidgeDist"
        Me.TextBoxRidgeDist.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxRidgeDist.TabIndex = 107
        Me.TextBoxRidgeDist.Text = "0,000"
        Me.TextBoxRidgeDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonUpdateRidgeFromLine
        '
        Me.ButtonUpdateRidgeFromLine.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonUpdateRidgeFromLine.AutoSize = True
        Me.ButtonUpdateRidgeFromLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonUpdateRidgeFromLine.Location = New System.Drawing.Point(64, 3)
        Me.ButtonUpdateRidgeFromLine.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonUpdateRidgeFromLine.Name = "ButtonUpdateRidgeFromLine"
        Me.ButtonUpdateRidgeFromLine.Size = New System.Drawing.Size(66, 21)
        Me.ButtonUpdateRidgeFromLine.TabIndex = 117
        Me.ButtonUpdateRidgeFromLine.Text = "Pick line..."
        Me.ButtonUpdateRidgeFromLine.UseVisualStyleBackColor = True
        '
        'ComboBoxWebProfile3Right
        '
        Me.ComboBoxWebProfile3Right.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ComboBoxWebProfile3Right.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile3Right.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile3Right.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile3Right.FormattingEnabled = True
        Me.ComboBoxWebProfile3Right.GuiImageList = Me.ImageListWebProfileRightMulti
        Me.ComboBoxWebProfile3Right.IntegralHeight = False
        Me.ComboBoxWebProfile3Right.ItemHeight = 30
        Me.ComboBoxWebProfile3Right.Location = New System.Drawing.Point(413, 188)
        Me.ComboBoxWebProfile3Right.Name = "ComboBoxWebProfile3Right"
        Me.ComboBoxWebProfile3Right.Size = New System.Drawing.Size(130, 36)
        Me.ComboBoxWebProfile3Right.TabIndex = 135
        '
        'ImageListWebProfileRightMulti
        '
        Me.ImageListWebProfileRightMulti.ImageStream = CType(resources.GetObject("ImageListWebProfileRightMulti.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListWebProfileRightMulti.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListWebProfileRightMulti.Images.SetKeyName(0, "web_profile_1_fink_04.png")
        Me.ImageListWebProfileRightMulti.Images.SetKeyName(1, "web_profile_2_queen_04.png")
        Me.ImageListWebProfileRightMulti.Images.SetKeyName(2, "web_profile_3_howe_04.png")
        Me.ImageListWebProfileRightMulti.Images.SetKeyName(3, "web_profile_4_pratt_04.png")
        Me.ImageListWebProfileRightMulti.Images.SetKeyName(4, "web_profile_5_fan_04.png")
        Me.ImageListWebProfileRightMulti.Images.SetKeyName(5, "web_profile_6_modfan_04.png")
        '
        'TextBoxHeelHeightLeft
        '
        Me.TextBoxHeelHeightLeft.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxHeelHeightLeft.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHeelHeightLeft.GuiMin = 0.0R
        Me.TextBoxHeelHeightLeft.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxHeelHeightLeft.GuiValue = 0.0R
        Me.TextBoxHeelHeightLeft.Location = New System.Drawing.Point(204, 231)
        Me.TextBoxHeelHeightLeft.Name = "TextBoxHeelHeightLeft"
        Me.TextBoxHeelHeightLeft.ReadOnly = True
        Me.TextBoxHeelHeightLeft.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxHeelHeightLeft.TabIndex = 125
        Me.TextBoxHeelHeightLeft.Text = "0,000"
        Me.TextBoxHeelHeightLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboBoxWebProfile3Left
        '
        Me.ComboBoxWebProfile3Left.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ComboBoxWebProfile3Left.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile3Left.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile3Left.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile3Left.FormattingEnabled = True
        Me.ComboBoxWebProfile3Left.GuiImageList = Me.ImageListWebProfileLeftMulti
        Me.ComboBoxWebProfile3Left.IntegralHeight = False
        Me.ComboBoxWebProfile3Left.ItemHeight = 30
        Me.ComboBoxWebProfile3Left.Location = New System.Drawing.Point(129, 188)
        Me.ComboBoxWebProfile3Left.Name = "ComboBoxWebProfile3Left"
        Me.ComboBoxWebProfile3Left.Size = New System.Drawing.Size(130, 36)
        Me.ComboBoxWebProfile3Left.TabIndex = 134
        '
        'ImageListWebProfileLeftMulti
        '
        Me.ImageListWebProfileLeftMulti.ImageStream = CType(resources.GetObject("ImageListWebProfileLeftMulti.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListWebProfileLeftMulti.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListWebProfileLeftMulti.Images.SetKeyName(0, "web_profile_1_fink_03.png")
        Me.ImageListWebProfileLeftMulti.Images.SetKeyName(1, "web_profile_2_queen_03.png")
        Me.ImageListWebProfileLeftMulti.Images.SetKeyName(2, "web_profile_3_howe_03.png")
        Me.ImageListWebProfileLeftMulti.Images.SetKeyName(3, "web_profile_4_pratt_03.png")
        Me.ImageListWebProfileLeftMulti.Images.SetKeyName(4, "web_profile_5_fan_03.png")
        Me.ImageListWebProfileLeftMulti.Images.SetKeyName(5, "web_profile_6_modfan_03.png")
        '
        'PanelHiddenContainer
        '
        Me.PanelHiddenContainer.BackColor = System.Drawing.Color.MistyRose
        Me.PanelHiddenContainer.Location = New System.Drawing.Point(4, 4)
        Me.PanelHiddenContainer.Name = "PanelHiddenContainer"
        Me.PanelHiddenContainer.Size = New System.Drawing.Size(30, 10)
        Me.PanelHiddenContainer.TabIndex = 91
        Me.PanelHiddenContainer.Visible = False
        '
        'CheckBoxSetRidgeDist
        '
        Me.CheckBoxSetRidgeDist.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxSetRidgeDist.AutoSize = True
        Me.CheckBoxSetRidgeDist.Location = New System.Drawing.Point(27, 284)
        Me.CheckBoxSetRidgeDist.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxSetRidgeDist.Name = "CheckBoxSetRidgeDist"
        Me.CheckBoxSetRidgeDist.Size = New System.Drawing.Size(97, 17)
        Me.CheckBoxSetRidgeDist.TabIndex = 106
        Me.CheckBoxSetRidgeDist.Text = "Ridge distance"
        Me.CheckBoxSetRidgeDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxSetRidgeDist.UseVisualStyleBackColor = True
        '
        'ComboBoxWebProfile2Right
        '
        Me.ComboBoxWebProfile2Right.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ComboBoxWebProfile2Right.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile2Right.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile2Right.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile2Right.FormattingEnabled = True
        Me.ComboBoxWebProfile2Right.GuiImageList = Me.ImageListWebProfileRightMulti
        Me.ComboBoxWebProfile2Right.IntegralHeight = False
        Me.ComboBoxWebProfile2Right.ItemHeight = 30
        Me.ComboBoxWebProfile2Right.Location = New System.Drawing.Point(413, 145)
        Me.ComboBoxWebProfile2Right.Name = "ComboBoxWebProfile2Right"
        Me.ComboBoxWebProfile2Right.Size = New System.Drawing.Size(130, 36)
        Me.ComboBoxWebProfile2Right.TabIndex = 134
        '
        'LabelStart
        '
        Me.LabelStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelStart.AutoSize = True
        Me.LabelStart.Location = New System.Drawing.Point(129, 2)
        Me.LabelStart.Name = "LabelStart"
        Me.LabelStart.Size = New System.Drawing.Size(130, 13)
        Me.LabelStart.TabIndex = 108
        Me.LabelStart.Text = "Start/Left"
        Me.LabelStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxWebProfile2Left
        '
        Me.ComboBoxWebProfile2Left.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ComboBoxWebProfile2Left.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile2Left.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile2Left.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile2Left.FormattingEnabled = True
        Me.ComboBoxWebProfile2Left.GuiImageList = Me.ImageListWebProfileLeftMulti
        Me.ComboBoxWebProfile2Left.IntegralHeight = False
        Me.ComboBoxWebProfile2Left.ItemHeight = 30
        Me.ComboBoxWebProfile2Left.Location = New System.Drawing.Point(129, 145)
        Me.ComboBoxWebProfile2Left.Name = "ComboBoxWebProfile2Left"
        Me.ComboBoxWebProfile2Left.Size = New System.Drawing.Size(130, 36)
        Me.ComboBoxWebProfile2Left.TabIndex = 133
        '
        'LabelEnd
        '
        Me.LabelEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelEnd.AutoSize = True
        Me.LabelEnd.Location = New System.Drawing.Point(413, 2)
        Me.LabelEnd.Name = "LabelEnd"
        Me.LabelEnd.Size = New System.Drawing.Size(130, 13)
        Me.LabelEnd.TabIndex = 109
        Me.LabelEnd.Text = "End/Right"
        Me.LabelEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWebProfile2
        '
        Me.LabelWebProfile2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelWebProfile2.AutoSize = True
        Me.LabelWebProfile2.Location = New System.Drawing.Point(4, 156)
        Me.LabelWebProfile2.Name = "LabelWebProfile2"
        Me.LabelWebProfile2.Size = New System.Drawing.Size(118, 13)
        Me.LabelWebProfile2.TabIndex = 132
        Me.LabelWebProfile2.Text = "Web profile 2"
        Me.LabelWebProfile2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMiddle
        '
        Me.LabelMiddle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelMiddle.AutoSize = True
        Me.LabelMiddle.Location = New System.Drawing.Point(266, 2)
        Me.LabelMiddle.Name = "LabelMiddle"
        Me.LabelMiddle.Size = New System.Drawing.Size(140, 13)
        Me.LabelMiddle.TabIndex = 126
        Me.LabelMiddle.Text = "Middle"
        Me.LabelMiddle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Pitch"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxPitchRight
        '
        Me.TextBoxPitchRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPitchRight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitchRight.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchRight.GuiHardMetricMin = 1.0R
        Me.TextBoxPitchRight.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchRight.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchRight.Location = New System.Drawing.Point(413, 21)
        Me.TextBoxPitchRight.Name = "TextBoxPitchRight"
        Me.TextBoxPitchRight.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchRight.TabIndex = 92
        Me.TextBoxPitchRight.Text = "45,000"
        Me.TextBoxPitchRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPitchBottomLeft
        '
        Me.TextBoxPitchBottomLeft.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxPitchBottomLeft.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitchBottomLeft.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchBottomLeft.GuiHardMetricMin = 0.0R
        Me.TextBoxPitchBottomLeft.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchBottomLeft.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchBottomLeft.Location = New System.Drawing.Point(204, 48)
        Me.TextBoxPitchBottomLeft.Name = "TextBoxPitchBottomLeft"
        Me.TextBoxPitchBottomLeft.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchBottomLeft.TabIndex = 128
        Me.TextBoxPitchBottomLeft.Text = "45,000"
        Me.TextBoxPitchBottomLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPitchBottomRight
        '
        Me.TextBoxPitchBottomRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPitchBottomRight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitchBottomRight.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchBottomRight.GuiHardMetricMin = 0.0R
        Me.TextBoxPitchBottomRight.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchBottomRight.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchBottomRight.Location = New System.Drawing.Point(413, 48)
        Me.TextBoxPitchBottomRight.Name = "TextBoxPitchBottomRight"
        Me.TextBoxPitchBottomRight.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchBottomRight.TabIndex = 129
        Me.TextBoxPitchBottomRight.Text = "45,000"
        Me.TextBoxPitchBottomRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelPitchBottom
        '
        Me.LabelPitchBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPitchBottom.AutoSize = True
        Me.LabelPitchBottom.Location = New System.Drawing.Point(4, 51)
        Me.LabelPitchBottom.Name = "LabelPitchBottom"
        Me.LabelPitchBottom.Size = New System.Drawing.Size(118, 13)
        Me.LabelPitchBottom.TabIndex = 127
        Me.LabelPitchBottom.Text = "Bottom pitch"
        Me.LabelPitchBottom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxOverhangFramingStart
        '
        Me.CheckBoxOverhangFramingStart.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxOverhangFramingStart.AutoSize = True
        Me.CheckBoxOverhangFramingStart.Location = New System.Drawing.Point(149, 364)
        Me.CheckBoxOverhangFramingStart.Name = "CheckBoxOverhangFramingStart"
        Me.CheckBoxOverhangFramingStart.Size = New System.Drawing.Size(110, 17)
        Me.CheckBoxOverhangFramingStart.TabIndex = 114
        Me.CheckBoxOverhangFramingStart.Text = "Overhang framing"
        Me.CheckBoxOverhangFramingStart.UseVisualStyleBackColor = True
        '
        'CheckBoxOverhangFramingEnd
        '
        Me.CheckBoxOverhangFramingEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxOverhangFramingEnd.AutoSize = True
        Me.CheckBoxOverhangFramingEnd.Location = New System.Drawing.Point(413, 364)
        Me.CheckBoxOverhangFramingEnd.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxOverhangFramingEnd.Name = "CheckBoxOverhangFramingEnd"
        Me.CheckBoxOverhangFramingEnd.Size = New System.Drawing.Size(110, 17)
        Me.CheckBoxOverhangFramingEnd.TabIndex = 115
        Me.CheckBoxOverhangFramingEnd.Text = "Overhang framing"
        Me.CheckBoxOverhangFramingEnd.UseVisualStyleBackColor = True
        '
        'TextBoxOverhangStart
        '
        Me.TextBoxOverhangStart.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxOverhangStart.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOverhangStart.GuiHardMetricMin = 0.0R
        Me.TextBoxOverhangStart.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOverhangStart.GuiValue = 0.0R
        Me.TextBoxOverhangStart.Location = New System.Drawing.Point(204, 337)
        Me.TextBoxOverhangStart.Name = "TextBoxOverhangStart"
        Me.TextBoxOverhangStart.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhangStart.TabIndex = 101
        Me.TextBoxOverhangStart.Text = "0,000"
        Me.TextBoxOverhangStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxOverhangEnd
        '
        Me.TextBoxOverhangEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOverhangEnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOverhangEnd.GuiHardMetricMin = 0.0R
        Me.TextBoxOverhangEnd.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOverhangEnd.GuiValue = 0.0R
        Me.TextBoxOverhangEnd.Location = New System.Drawing.Point(413, 337)
        Me.TextBoxOverhangEnd.Name = "TextBoxOverhangEnd"
        Me.TextBoxOverhangEnd.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhangEnd.TabIndex = 102
        Me.TextBoxOverhangEnd.Text = "0,000"
        Me.TextBoxOverhangEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelCut
        '
        Me.LabelCut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCut.AutoSize = True
        Me.LabelCut.Location = New System.Drawing.Point(4, 313)
        Me.LabelCut.Name = "LabelCut"
        Me.LabelCut.Size = New System.Drawing.Size(118, 13)
        Me.LabelCut.TabIndex = 124
        Me.LabelCut.Text = "Cut and cut angle"
        Me.LabelCut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxCutStart, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxCutStartAngle, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(182, 307)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(80, 26)
        Me.TableLayoutPanel3.TabIndex = 122
        '
        'CheckBoxCutStart
        '
        Me.CheckBoxCutStart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxCutStart.AutoSize = True
        Me.CheckBoxCutStart.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxCutStart.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxCutStart.Name = "CheckBoxCutStart"
        Me.CheckBoxCutStart.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxCutStart.TabIndex = 120
        Me.CheckBoxCutStart.UseVisualStyleBackColor = True
        '
        'TextBoxCutStartAngle
        '
        Me.TextBoxCutStartAngle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxCutStartAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCutStartAngle.GuiHardMetricMax = 90.0R
        Me.TextBoxCutStartAngle.GuiHardMetricMin = 0.0R
        Me.TextBoxCutStartAngle.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxCutStartAngle.GuiValue = 0.0R
        Me.TextBoxCutStartAngle.Location = New System.Drawing.Point(22, 3)
        Me.TextBoxCutStartAngle.Name = "TextBoxCutStartAngle"
        Me.TextBoxCutStartAngle.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCutStartAngle.TabIndex = 118
        Me.TextBoxCutStartAngle.Text = "0,000"
        Me.TextBoxCutStartAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.CheckBoxCutEnd, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBoxCutEndAngle, 1, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(410, 307)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(80, 26)
        Me.TableLayoutPanel7.TabIndex = 123
        '
        'CheckBoxCutEnd
        '
        Me.CheckBoxCutEnd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxCutEnd.AutoSize = True
        Me.CheckBoxCutEnd.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxCutEnd.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxCutEnd.Name = "CheckBoxCutEnd"
        Me.CheckBoxCutEnd.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxCutEnd.TabIndex = 121
        Me.CheckBoxCutEnd.UseVisualStyleBackColor = True
        '
        'TextBoxCutEndAngle
        '
        Me.TextBoxCutEndAngle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxCutEndAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCutEndAngle.GuiHardMetricMax = 90.0R
        Me.TextBoxCutEndAngle.GuiHardMetricMin = 0.0R
        Me.TextBoxCutEndAngle.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxCutEndAngle.GuiValue = 0.0R
        Me.TextBoxCutEndAngle.Location = New System.Drawing.Point(22, 3)
        Me.TextBoxCutEndAngle.Name = "TextBoxCutEndAngle"
        Me.TextBoxCutEndAngle.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCutEndAngle.TabIndex = 119
        Me.TextBoxCutEndAngle.Text = "0,000"
        Me.TextBoxCutEndAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelWebProfile1
        '
        Me.LabelWebProfile1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelWebProfile1.AutoSize = True
        Me.LabelWebProfile1.Location = New System.Drawing.Point(4, 113)
        Me.LabelWebProfile1.Name = "LabelWebProfile1"
        Me.LabelWebProfile1.Size = New System.Drawing.Size(118, 13)
        Me.LabelWebProfile1.TabIndex = 106
        Me.LabelWebProfile1.Text = "Web profile"
        Me.LabelWebProfile1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxWebProfile1Left
        '
        Me.ComboBoxWebProfile1Left.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ComboBoxWebProfile1Left.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile1Left.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile1Left.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile1Left.FormattingEnabled = True
        Me.ComboBoxWebProfile1Left.GuiImageList = Me.ImageListWebProfileLeft
        Me.ComboBoxWebProfile1Left.IntegralHeight = False
        Me.ComboBoxWebProfile1Left.ItemHeight = 30
        Me.ComboBoxWebProfile1Left.Location = New System.Drawing.Point(129, 102)
        Me.ComboBoxWebProfile1Left.Name = "ComboBoxWebProfile1Left"
        Me.ComboBoxWebProfile1Left.Size = New System.Drawing.Size(130, 36)
        Me.ComboBoxWebProfile1Left.TabIndex = 93
        '
        'ImageListWebProfileLeft
        '
        Me.ImageListWebProfileLeft.ImageStream = CType(resources.GetObject("ImageListWebProfileLeft.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListWebProfileLeft.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListWebProfileLeft.Images.SetKeyName(0, "web_profile_1_fink_01.png")
        Me.ImageListWebProfileLeft.Images.SetKeyName(1, "web_profile_2_queen_01.png")
        Me.ImageListWebProfileLeft.Images.SetKeyName(2, "web_profile_3_howe_01.png")
        Me.ImageListWebProfileLeft.Images.SetKeyName(3, "web_profile_4_pratt_01.png")
        Me.ImageListWebProfileLeft.Images.SetKeyName(4, "web_profile_5_fan_01.png")
        Me.ImageListWebProfileLeft.Images.SetKeyName(5, "web_profile_6_modfan_01.png")
        '
        'ComboBoxWebProfile1Middle
        '
        Me.ComboBoxWebProfile1Middle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ComboBoxWebProfile1Middle.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile1Middle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile1Middle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile1Middle.FormattingEnabled = True
        Me.ComboBoxWebProfile1Middle.GuiImageList = Me.ImageListWebProfileMiddle
        Me.ComboBoxWebProfile1Middle.IntegralHeight = False
        Me.ComboBoxWebProfile1Middle.ItemHeight = 30
        Me.ComboBoxWebProfile1Middle.Location = New System.Drawing.Point(266, 102)
        Me.ComboBoxWebProfile1Middle.Name = "ComboBoxWebProfile1Middle"
        Me.ComboBoxWebProfile1Middle.Size = New System.Drawing.Size(140, 36)
        Me.ComboBoxWebProfile1Middle.TabIndex = 125
        '
        'ImageListWebProfileMiddle
        '
        Me.ImageListWebProfileMiddle.ImageStream = CType(resources.GetObject("ImageListWebProfileMiddle.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListWebProfileMiddle.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListWebProfileMiddle.Images.SetKeyName(0, "web_profile_1_fink_02.png")
        Me.ImageListWebProfileMiddle.Images.SetKeyName(1, "web_profile_2_queen_02.png")
        Me.ImageListWebProfileMiddle.Images.SetKeyName(2, "web_profile_3_howe_02.png")
        Me.ImageListWebProfileMiddle.Images.SetKeyName(3, "web_profile_4_pratt_02.png")
        Me.ImageListWebProfileMiddle.Images.SetKeyName(4, "web_profile_5_fan_02.png")
        Me.ImageListWebProfileMiddle.Images.SetKeyName(5, "web_profile_6_king_02.png")
        '
        'ComboBoxWebProfile1Right
        '
        Me.ComboBoxWebProfile1Right.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxWebProfile1Right.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxWebProfile1Right.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxWebProfile1Right.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWebProfile1Right.FormattingEnabled = True
        Me.ComboBoxWebProfile1Right.GuiImageList = Me.ImageListWebProfileRight
        Me.ComboBoxWebProfile1Right.IntegralHeight = False
        Me.ComboBoxWebProfile1Right.ItemHeight = 30
        Me.ComboBoxWebProfile1Right.Location = New System.Drawing.Point(413, 102)
        Me.ComboBoxWebProfile1Right.Name = "ComboBoxWebProfile1Right"
        Me.ComboBoxWebProfile1Right.Size = New System.Drawing.Size(130, 36)
        Me.ComboBoxWebProfile1Right.TabIndex = 110
        '
        'ImageListWebProfileRight
        '
        Me.ImageListWebProfileRight.ImageStream = CType(resources.GetObject("ImageListWebProfileRight.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListWebProfileRight.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListWebProfileRight.Images.SetKeyName(0, "web_profile_1_fink_02.png")
        Me.ImageListWebProfileRight.Images.SetKeyName(1, "web_profile_2_queen_02.png")
        Me.ImageListWebProfileRight.Images.SetKeyName(2, "web_profile_3_howe_02.png")
        Me.ImageListWebProfileRight.Images.SetKeyName(3, "web_profile_4_pratt_02.png")
        Me.ImageListWebProfileRight.Images.SetKeyName(4, "web_profile_5_fan_02.png")
        Me.ImageListWebProfileRight.Images.SetKeyName(5, "web_profile_6_modfan_02.png")
        '
        'CheckBoxSetOverhang
        '
        Me.CheckBoxSetOverhang.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxSetOverhang.AutoSize = True
        Me.CheckBoxSetOverhang.Location = New System.Drawing.Point(34, 338)
        Me.CheckBoxSetOverhang.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxSetOverhang.Name = "CheckBoxSetOverhang"
        Me.CheckBoxSetOverhang.Size = New System.Drawing.Size(90, 17)
        Me.CheckBoxSetOverhang.TabIndex = 105
        Me.CheckBoxSetOverhang.Text = "Set overhang"
        Me.CheckBoxSetOverhang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxSetOverhang.UseVisualStyleBackColor = True
        '
        'LabelWebProfile3
        '
        Me.LabelWebProfile3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelWebProfile3.AutoSize = True
        Me.LabelWebProfile3.Location = New System.Drawing.Point(4, 199)
        Me.LabelWebProfile3.Name = "LabelWebProfile3"
        Me.LabelWebProfile3.Size = New System.Drawing.Size(118, 13)
        Me.LabelWebProfile3.TabIndex = 135
        Me.LabelWebProfile3.Text = "Web profile 3"
        Me.LabelWebProfile3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelHeightLeftRight
        '
        Me.LabelHeelHeightLeftRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelHeelHeightLeftRight.AutoSize = True
        Me.LabelHeelHeightLeftRight.Location = New System.Drawing.Point(4, 234)
        Me.LabelHeelHeightLeftRight.Name = "LabelHeelHeightLeftRight"
        Me.LabelHeelHeightLeftRight.Size = New System.Drawing.Size(118, 13)
        Me.LabelHeelHeightLeftRight.TabIndex = 136
        Me.LabelHeelHeightLeftRight.Text = "Heel height"
        Me.LabelHeelHeightLeftRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxFlatStart
        '
        Me.CheckBoxFlatStart.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxFlatStart.AutoSize = True
        Me.CheckBoxFlatStart.Location = New System.Drawing.Point(170, 258)
        Me.CheckBoxFlatStart.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxFlatStart.Name = "CheckBoxFlatStart"
        Me.CheckBoxFlatStart.Size = New System.Drawing.Size(91, 17)
        Me.CheckBoxFlatStart.TabIndex = 99
        Me.CheckBoxFlatStart.Text = "Flat top chord"
        Me.CheckBoxFlatStart.UseVisualStyleBackColor = True
        '
        'CheckBoxFlatEnd
        '
        Me.CheckBoxFlatEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxFlatEnd.AutoSize = True
        Me.CheckBoxFlatEnd.Location = New System.Drawing.Point(413, 258)
        Me.CheckBoxFlatEnd.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxFlatEnd.Name = "CheckBoxFlatEnd"
        Me.CheckBoxFlatEnd.Size = New System.Drawing.Size(91, 17)
        Me.CheckBoxFlatEnd.TabIndex = 100
        Me.CheckBoxFlatEnd.Text = "Flat top chord"
        Me.CheckBoxFlatEnd.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxHeelHeight, 1, 21)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelHeelHeight, 0, 21)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel11, 1, 20)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelSupportType, 0, 20)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxOverhang, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxRoofRidgeDist, 1, 24)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxSetBack, 1, 23)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelRoofRidgeDist, 0, 24)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelSetBack, 0, 23)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonCantileverSettings, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxCantilever, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelTrussSystem, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ComboBoxTrussSystem, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelPitchSide, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxPitchSide, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelJackSideEnd, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel2, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel4, 1, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelJackLeftRight, 0, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel9, 1, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonJackTrussSettings, 1, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonOverhangFramingSettings, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelHeelHeightTrue, 0, 22)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxHeelHeightTrue, 1, 22)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelPitchEnd, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxPitchEnd, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxCopeTruss, 0, 25)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxCopingDistance, 1, 25)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 26
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(283, 382)
        Me.TableLayoutPanel5.TabIndex = 124
        '
        'TextBoxHeelHeight
        '
        Me.TextBoxHeelHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxHeelHeight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHeelHeight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxHeelHeight.GuiValue = 0.0R
        Me.TextBoxHeelHeight.Location = New System.Drawing.Point(117, 255)
        Me.TextBoxHeelHeight.Name = "TextBoxHeelHeight"
        Me.TextBoxHeelHeight.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxHeelHeight.TabIndex = 124
        Me.TextBoxHeelHeight.Text = "0,000"
        Me.TextBoxHeelHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelHeelHeight
        '
        Me.LabelHeelHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelHeelHeight.AutoSize = True
        Me.LabelHeelHeight.Location = New System.Drawing.Point(3, 258)
        Me.LabelHeelHeight.Name = "LabelHeelHeight"
        Me.LabelHeelHeight.Size = New System.Drawing.Size(108, 13)
        Me.LabelHeelHeight.TabIndex = 123
        Me.LabelHeelHeight.Text = "Heel / Truss height"
        Me.LabelHeelHeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel5.SetColumnSpan(Me.TableLayoutPanel11, 2)
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.Controls.Add(Me.RadioButtonSupportTypeEndWeb, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.RadioButtonSupportTypeBottomChord, 0, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(114, 229)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(167, 23)
        Me.TableLayoutPanel11.TabIndex = 146
        '
        'RadioButtonSupportTypeEndWeb
        '
        Me.RadioButtonSupportTypeEndWeb.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonSupportTypeEndWeb.AutoSize = True
        Me.RadioButtonSupportTypeEndWeb.Location = New System.Drawing.Point(97, 3)
        Me.RadioButtonSupportTypeEndWeb.Name = "RadioButtonSupportTypeEndWeb"
        Me.RadioButtonSupportTypeEndWeb.Size = New System.Drawing.Size(67, 17)
        Me.RadioButtonSupportTypeEndWeb.TabIndex = 139
        Me.RadioButtonSupportTypeEndWeb.TabStop = True
        Me.RadioButtonSupportTypeEndWeb.Text = "End web"
        Me.RadioButtonSupportTypeEndWeb.UseVisualStyleBackColor = True
        '
        'RadioButtonSupportTypeBottomChord
        '
        Me.RadioButtonSupportTypeBottomChord.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonSupportTypeBottomChord.AutoSize = True
        Me.RadioButtonSupportTypeBottomChord.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonSupportTypeBottomChord.Name = "RadioButtonSupportTypeBottomChord"
        Me.RadioButtonSupportTypeBottomChord.Size = New System.Drawing.Size(88, 17)
        Me.RadioButtonSupportTypeBottomChord.TabIndex = 140
        Me.RadioButtonSupportTypeBottomChord.TabStop = True
        Me.RadioButtonSupportTypeBottomChord.Text = "Bottom chord"
        Me.RadioButtonSupportTypeBottomChord.UseVisualStyleBackColor = True
        '
        'LabelSupportType
        '
        Me.LabelSupportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSupportType.AutoSize = True
        Me.LabelSupportType.Location = New System.Drawing.Point(3, 234)
        Me.LabelSupportType.Name = "LabelSupportType"
        Me.LabelSupportType.Size = New System.Drawing.Size(108, 13)
        Me.LabelSupportType.TabIndex = 145
        Me.LabelSupportType.Text = "Support type"
        Me.LabelSupportType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOverhang
        '
        Me.TextBoxOverhang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOverhang.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOverhang.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOverhang.GuiValue = 0.0R
        Me.TextBoxOverhang.Location = New System.Drawing.Point(117, 3)
        Me.TextBoxOverhang.Name = "TextBoxOverhang"
        Me.TextBoxOverhang.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhang.TabIndex = 114
        Me.TextBoxOverhang.Text = "0,000"
        Me.TextBoxOverhang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 115
        Me.Label14.Text = "Default overhang"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxRoofRidgeDist
        '
        Me.TextBoxRoofRidgeDist.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxRoofRidgeDist.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxRoofRidgeDist.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxRoofRidgeDist.GuiValue = 0.0R
        Me.TextBoxRoofRidgeDist.Location = New System.Drawing.Point(117, 333)
        Me.TextBoxRoofRidgeDist.Name = "TextBoxRoofRidgeDist"
        Me.TextBoxRoofRidgeDist.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxRoofRidgeDist.TabIndex = 144
        Me.TextBoxRoofRidgeDist.Text = "0,000"
        Me.TextBoxRoofRidgeDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSetBack
        '
        Me.TextBoxSetBack.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSetBack.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSetBack.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSetBack.GuiValue = 0.0R
        Me.TextBoxSetBack.Location = New System.Drawing.Point(117, 307)
        Me.TextBoxSetBack.Name = "TextBoxSetBack"
        Me.TextBoxSetBack.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSetBack.TabIndex = 116
        Me.TextBoxSetBack.Text = "0,000"
        Me.TextBoxSetBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelRoofRidgeDist
        '
        Me.LabelRoofRidgeDist.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelRoofRidgeDist.AutoSize = True
        Me.LabelRoofRidgeDist.Location = New System.Drawing.Point(3, 336)
        Me.LabelRoofRidgeDist.Name = "LabelRoofRidgeDist"
        Me.LabelRoofRidgeDist.Size = New System.Drawing.Size(108, 13)
        Me.LabelRoofRidgeDist.TabIndex = 143
        Me.LabelRoofRidgeDist.Text = "Set roof ridge"
        Me.LabelRoofRidgeDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSetBack
        '
        Me.LabelSetBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSetBack.AutoSize = True
        Me.LabelSetBack.Location = New System.Drawing.Point(3, 310)
        Me.LabelSetBack.Name = "LabelSetBack"
        Me.LabelSetBack.Size = New System.Drawing.Size(108, 13)
        Me.LabelSetBack.TabIndex = 115
        Me.LabelSetBack.Text = "Set station / Setback"
        Me.LabelSetBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonCantileverSettings
        '
        Me.ButtonCantileverSettings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonCantileverSettings.AutoSize = True
        Me.ButtonCantileverSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonCantileverSettings, 2)
        Me.ButtonCantileverSettings.Location = New System.Drawing.Point(117, 30)
        Me.ButtonCantileverSettings.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonCantileverSettings.Name = "ButtonCantileverSettings"
        Me.ButtonCantileverSettings.Size = New System.Drawing.Size(112, 21)
        Me.ButtonCantileverSettings.TabIndex = 109
        Me.ButtonCantileverSettings.Text = "Cantilever settings..."
        Me.ButtonCantileverSettings.UseVisualStyleBackColor = True
        '
        'CheckBoxCantilever
        '
        Me.CheckBoxCantilever.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxCantilever.AutoSize = True
        Me.CheckBoxCantilever.Location = New System.Drawing.Point(28, 32)
        Me.CheckBoxCantilever.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxCantilever.Name = "CheckBoxCantilever"
        Me.CheckBoxCantilever.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxCantilever.TabIndex = 108
        Me.CheckBoxCantilever.Text = "Cantilevered"
        Me.CheckBoxCantilever.UseVisualStyleBackColor = True
        '
        'LabelTrussSystem
        '
        Me.LabelTrussSystem.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTrussSystem.AutoSize = True
        Me.LabelTrussSystem.Location = New System.Drawing.Point(3, 61)
        Me.LabelTrussSystem.Name = "LabelTrussSystem"
        Me.LabelTrussSystem.Size = New System.Drawing.Size(108, 13)
        Me.LabelTrussSystem.TabIndex = 129
        Me.LabelTrussSystem.Text = "Truss system"
        Me.LabelTrussSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxTrussSystem
        '
        Me.ComboBoxTrussSystem.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxTrussSystem.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel5.SetColumnSpan(Me.ComboBoxTrussSystem, 2)
        Me.ComboBoxTrussSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTrussSystem.FormattingEnabled = True
        Me.ComboBoxTrussSystem.Location = New System.Drawing.Point(117, 57)
        Me.ComboBoxTrussSystem.Name = "ComboBoxTrussSystem"
        Me.ComboBoxTrussSystem.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxTrussSystem.TabIndex = 130
        '
        'LabelPitchSide
        '
        Me.LabelPitchSide.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPitchSide.AutoSize = True
        Me.LabelPitchSide.Location = New System.Drawing.Point(3, 87)
        Me.LabelPitchSide.Name = "LabelPitchSide"
        Me.LabelPitchSide.Size = New System.Drawing.Size(108, 13)
        Me.LabelPitchSide.TabIndex = 135
        Me.LabelPitchSide.Text = "Roof side pitch"
        Me.LabelPitchSide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxPitchSide
        '
        Me.TextBoxPitchSide.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPitchSide.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitchSide.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchSide.GuiHardMetricMin = 1.0R
        Me.TextBoxPitchSide.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchSide.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchSide.Location = New System.Drawing.Point(117, 84)
        Me.TextBoxPitchSide.Name = "TextBoxPitchSide"
        Me.TextBoxPitchSide.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchSide.TabIndex = 136
        Me.TextBoxPitchSide.Text = "45,000"
        Me.TextBoxPitchSide.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelJackSideEnd
        '
        Me.LabelJackSideEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelJackSideEnd.AutoSize = True
        Me.LabelJackSideEnd.Location = New System.Drawing.Point(3, 138)
        Me.LabelJackSideEnd.Name = "LabelJackSideEnd"
        Me.LabelJackSideEnd.Size = New System.Drawing.Size(108, 13)
        Me.LabelJackSideEnd.TabIndex = 137
        Me.LabelJackSideEnd.Text = "Jack type"
        Me.LabelJackSideEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel5.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonJackSide, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonJackEnd, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(114, 133)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(148, 23)
        Me.TableLayoutPanel2.TabIndex = 141
        '
        'RadioButtonJackSide
        '
        Me.RadioButtonJackSide.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonJackSide.AutoSize = True
        Me.RadioButtonJackSide.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonJackSide.Name = "RadioButtonJackSide"
        Me.RadioButtonJackSide.Size = New System.Drawing.Size(69, 17)
        Me.RadioButtonJackSide.TabIndex = 133
        Me.RadioButtonJackSide.TabStop = True
        Me.RadioButtonJackSide.Text = "Side jack"
        Me.RadioButtonJackSide.UseVisualStyleBackColor = True
        '
        'RadioButtonJackEnd
        '
        Me.RadioButtonJackEnd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonJackEnd.AutoSize = True
        Me.RadioButtonJackEnd.Location = New System.Drawing.Point(78, 3)
        Me.RadioButtonJackEnd.Name = "RadioButtonJackEnd"
        Me.RadioButtonJackEnd.Size = New System.Drawing.Size(67, 17)
        Me.RadioButtonJackEnd.TabIndex = 134
        Me.RadioButtonJackEnd.TabStop = True
        Me.RadioButtonJackEnd.Text = "End jack"
        Me.RadioButtonJackEnd.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel5.SetColumnSpan(Me.TableLayoutPanel4, 2)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonJackLeft, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonJackRight, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(114, 156)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(105, 23)
        Me.TableLayoutPanel4.TabIndex = 142
        '
        'RadioButtonJackLeft
        '
        Me.RadioButtonJackLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonJackLeft.AutoSize = True
        Me.RadioButtonJackLeft.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonJackLeft.Name = "RadioButtonJackLeft"
        Me.RadioButtonJackLeft.Size = New System.Drawing.Size(43, 17)
        Me.RadioButtonJackLeft.TabIndex = 139
        Me.RadioButtonJackLeft.TabStop = True
        Me.RadioButtonJackLeft.Text = "Left"
        Me.RadioButtonJackLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonJackRight
        '
        Me.RadioButtonJackRight.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonJackRight.AutoSize = True
        Me.RadioButtonJackRight.Location = New System.Drawing.Point(52, 3)
        Me.RadioButtonJackRight.Name = "RadioButtonJackRight"
        Me.RadioButtonJackRight.Size = New System.Drawing.Size(50, 17)
        Me.RadioButtonJackRight.TabIndex = 140
        Me.RadioButtonJackRight.TabStop = True
        Me.RadioButtonJackRight.Text = "Right"
        Me.RadioButtonJackRight.UseVisualStyleBackColor = True
        '
        'LabelJackLeftRight
        '
        Me.LabelJackLeftRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelJackLeftRight.AutoSize = True
        Me.LabelJackLeftRight.Location = New System.Drawing.Point(3, 161)
        Me.LabelJackLeftRight.Name = "LabelJackLeftRight"
        Me.LabelJackLeftRight.Size = New System.Drawing.Size(108, 13)
        Me.LabelJackLeftRight.TabIndex = 138
        Me.LabelJackLeftRight.Text = "Side of roof hip end"
        Me.LabelJackLeftRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel5.SetColumnSpan(Me.TableLayoutPanel9, 2)
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.Controls.Add(Me.RadioButtonTrussTruss, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.RadioButtonTrussRafter, 1, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(114, 179)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(117, 23)
        Me.TableLayoutPanel9.TabIndex = 147
        '
        'RadioButtonTrussTruss
        '
        Me.RadioButtonTrussTruss.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonTrussTruss.AutoSize = True
        Me.RadioButtonTrussTruss.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonTrussTruss.Name = "RadioButtonTrussTruss"
        Me.RadioButtonTrussTruss.Size = New System.Drawing.Size(51, 17)
        Me.RadioButtonTrussTruss.TabIndex = 139
        Me.RadioButtonTrussTruss.TabStop = True
        Me.RadioButtonTrussTruss.Text = "Truss"
        Me.RadioButtonTrussTruss.UseVisualStyleBackColor = True
        '
        'RadioButtonTrussRafter
        '
        Me.RadioButtonTrussRafter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButtonTrussRafter.AutoSize = True
        Me.RadioButtonTrussRafter.Location = New System.Drawing.Point(60, 3)
        Me.RadioButtonTrussRafter.Name = "RadioButtonTrussRafter"
        Me.RadioButtonTrussRafter.Size = New System.Drawing.Size(54, 17)
        Me.RadioButtonTrussRafter.TabIndex = 140
        Me.RadioButtonTrussRafter.TabStop = True
        Me.RadioButtonTrussRafter.Text = "Rafter"
        Me.RadioButtonTrussRafter.UseVisualStyleBackColor = True
        '
        'ButtonJackTrussSettings
        '
        Me.ButtonJackTrussSettings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonJackTrussSettings.AutoSize = True
        Me.ButtonJackTrussSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonJackTrussSettings, 2)
        Me.ButtonJackTrussSettings.Location = New System.Drawing.Point(117, 205)
        Me.ButtonJackTrussSettings.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonJackTrussSettings.Name = "ButtonJackTrussSettings"
        Me.ButtonJackTrussSettings.Size = New System.Drawing.Size(138, 21)
        Me.ButtonJackTrussSettings.TabIndex = 110
        Me.ButtonJackTrussSettings.Text = "Jack truss configuration..."
        Me.ButtonJackTrussSettings.UseVisualStyleBackColor = True
        '
        'ButtonOverhangFramingSettings
        '
        Me.ButtonOverhangFramingSettings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonOverhangFramingSettings.AutoSize = True
        Me.ButtonOverhangFramingSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonOverhangFramingSettings.Location = New System.Drawing.Point(178, 3)
        Me.ButtonOverhangFramingSettings.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonOverhangFramingSettings.Name = "ButtonOverhangFramingSettings"
        Me.ButtonOverhangFramingSettings.Size = New System.Drawing.Size(102, 21)
        Me.ButtonOverhangFramingSettings.TabIndex = 116
        Me.ButtonOverhangFramingSettings.Text = "Framing settings..."
        Me.ButtonOverhangFramingSettings.UseVisualStyleBackColor = True
        '
        'LabelHeelHeightTrue
        '
        Me.LabelHeelHeightTrue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelHeelHeightTrue.AutoSize = True
        Me.LabelHeelHeightTrue.Location = New System.Drawing.Point(3, 284)
        Me.LabelHeelHeightTrue.Name = "LabelHeelHeightTrue"
        Me.LabelHeelHeightTrue.Size = New System.Drawing.Size(108, 13)
        Me.LabelHeelHeightTrue.TabIndex = 128
        Me.LabelHeelHeightTrue.Text = "True heel height"
        Me.LabelHeelHeightTrue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHeelHeightTrue
        '
        Me.TextBoxHeelHeightTrue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxHeelHeightTrue.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHeelHeightTrue.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxHeelHeightTrue.GuiValue = 0.0R
        Me.TextBoxHeelHeightTrue.Location = New System.Drawing.Point(117, 281)
        Me.TextBoxHeelHeightTrue.Name = "TextBoxHeelHeightTrue"
        Me.TextBoxHeelHeightTrue.ReadOnly = True
        Me.TextBoxHeelHeightTrue.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxHeelHeightTrue.TabIndex = 127
        Me.TextBoxHeelHeightTrue.Text = "0,000"
        Me.TextBoxHeelHeightTrue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelPitchEnd
        '
        Me.LabelPitchEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPitchEnd.AutoSize = True
        Me.LabelPitchEnd.Location = New System.Drawing.Point(3, 113)
        Me.LabelPitchEnd.Name = "LabelPitchEnd"
        Me.LabelPitchEnd.Size = New System.Drawing.Size(108, 13)
        Me.LabelPitchEnd.TabIndex = 132
        Me.LabelPitchEnd.Text = "Roof end pitch"
        Me.LabelPitchEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxPitchEnd
        '
        Me.TextBoxPitchEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPitchEnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitchEnd.GuiHardMetricMax = 89.0R
        Me.TextBoxPitchEnd.GuiHardMetricMin = 1.0R
        Me.TextBoxPitchEnd.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        Me.TextBoxPitchEnd.GuiValue = 0.7853981633974483R
        Me.TextBoxPitchEnd.Location = New System.Drawing.Point(117, 110)
        Me.TextBoxPitchEnd.Name = "TextBoxPitchEnd"
        Me.TextBoxPitchEnd.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchEnd.TabIndex = 131
        Me.TextBoxPitchEnd.Text = "45,000"
        Me.TextBoxPitchEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBoxCopeTruss
        '
        Me.CheckBoxCopeTruss.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxCopeTruss.AutoSize = True
        Me.CheckBoxCopeTruss.Location = New System.Drawing.Point(37, 360)
        Me.CheckBoxCopeTruss.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxCopeTruss.Name = "CheckBoxCopeTruss"
        Me.CheckBoxCopeTruss.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxCopeTruss.TabIndex = 148
        Me.CheckBoxCopeTruss.Text = "Cope truss"
        Me.CheckBoxCopeTruss.UseVisualStyleBackColor = True
        Me.CheckBoxCopeTruss.Visible = False
        '
        'TextBoxCopingDistance
        '
        Me.TextBoxCopingDistance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxCopingDistance.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCopingDistance.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxCopingDistance.GuiValue = 0.0R
        Me.TextBoxCopingDistance.Location = New System.Drawing.Point(117, 359)
        Me.TextBoxCopingDistance.Name = "TextBoxCopingDistance"
        Me.TextBoxCopingDistance.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCopingDistance.TabIndex = 144
        Me.TextBoxCopingDistance.Text = "0,000"
        Me.TextBoxCopingDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxCopingDistance.Visible = False
        '
        'LabelTrueNumber
        '
        Me.LabelTrueNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTrueNumber.AutoSize = True
        Me.LabelTrueNumber.Location = New System.Drawing.Point(145, 58)
        Me.LabelTrueNumber.Name = "LabelTrueNumber"
        Me.LabelTrueNumber.Size = New System.Drawing.Size(46, 13)
        Me.LabelTrueNumber.TabIndex = 119
        Me.LabelTrueNumber.Text = "Quantity"
        Me.LabelTrueNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxTrueNumber
        '
        Me.TextBoxTrueNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxTrueNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxTrueNumber.GuiImperialMin = 0.0R
        Me.TextBoxTrueNumber.GuiMetricMin = 0.0R
        Me.TextBoxTrueNumber.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxTrueNumber.GuiValue = 0.0R
        Me.TextBoxTrueNumber.Location = New System.Drawing.Point(197, 55)
        Me.TextBoxTrueNumber.Name = "TextBoxTrueNumber"
        Me.TextBoxTrueNumber.ReadOnly = True
        Me.TextBoxTrueNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxTrueNumber.TabIndex = 120
        Me.TextBoxTrueNumber.Text = "0"
        Me.TextBoxTrueNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 121
        Me.Label1.Text = "Truss length"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxLength
        '
        Me.TextBoxLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxLength.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLength.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxLength.GuiValue = 0.0R
        Me.TextBoxLength.Location = New System.Drawing.Point(74, 3)
        Me.TextBoxLength.Name = "TextBoxLength"
        Me.TextBoxLength.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxLength.TabIndex = 122
        Me.TextBoxLength.Text = "0,000"
        Me.TextBoxLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(145, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 125
        Me.Label6.Text = "Butt cut"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxButtCut
        '
        Me.TextBoxButtCut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxButtCut.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxButtCut.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxButtCut.GuiValue = 0.0R
        Me.TextBoxButtCut.Location = New System.Drawing.Point(197, 3)
        Me.TextBoxButtCut.Name = "TextBoxButtCut"
        Me.TextBoxButtCut.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxButtCut.TabIndex = 126
        Me.TextBoxButtCut.Text = "0,000"
        Me.TextBoxButtCut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSpacing
        '
        Me.LabelSpacing.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSpacing.AutoSize = True
        Me.LabelSpacing.Location = New System.Drawing.Point(3, 32)
        Me.LabelSpacing.Name = "LabelSpacing"
        Me.LabelSpacing.Size = New System.Drawing.Size(65, 13)
        Me.LabelSpacing.TabIndex = 113
        Me.LabelSpacing.Text = "Spacing"
        Me.LabelSpacing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSpacing.GuiImperialMin = 1.0R
        Me.TextBoxSpacing.GuiMetricMin = 1.0R
        Me.TextBoxSpacing.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSpacing.GuiValue = 8.333333333333333E-2R
        Me.TextBoxSpacing.Location = New System.Drawing.Point(74, 29)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSpacing.TabIndex = 114
        Me.TextBoxSpacing.Text = "1,000"
        Me.TextBoxSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelNumber
        '
        Me.LabelNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNumber.AutoSize = True
        Me.LabelNumber.Location = New System.Drawing.Point(145, 32)
        Me.LabelNumber.Name = "LabelNumber"
        Me.LabelNumber.Size = New System.Drawing.Size(46, 13)
        Me.LabelNumber.TabIndex = 117
        Me.LabelNumber.Text = "Number"
        Me.LabelNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxNumber
        '
        Me.TextBoxNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxNumber.GuiImperialMin = 0.0R
        Me.TextBoxNumber.GuiMetricMin = 0.0R
        Me.TextBoxNumber.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxNumber.GuiValue = 0.0R
        Me.TextBoxNumber.Location = New System.Drawing.Point(197, 29)
        Me.TextBoxNumber.Name = "TextBoxNumber"
        Me.TextBoxNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxNumber.TabIndex = 118
        Me.TextBoxNumber.Text = "0"
        Me.TextBoxNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBoxGirder
        '
        Me.CheckBoxGirder.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxGirder.AutoSize = True
        Me.CheckBoxGirder.Location = New System.Drawing.Point(16, 56)
        Me.CheckBoxGirder.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxGirder.Name = "CheckBoxGirder"
        Me.CheckBoxGirder.Size = New System.Drawing.Size(54, 17)
        Me.CheckBoxGirder.TabIndex = 112
        Me.CheckBoxGirder.Text = "Girder"
        Me.CheckBoxGirder.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.AutoSize = True
        Me.TableLayoutPanelMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelMain.ColumnCount = 1
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelMain.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.TableLayoutPanel1, 0, 5)
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(9, 9)
        Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(0, 0, 12, 8)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 6
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(544, 218)
        Me.TableLayoutPanelMain.TabIndex = 90
        '
        'GroupBoxSplitAndSupport
        '
        Me.GroupBoxSplitAndSupport.AutoSize = True
        Me.GroupBoxSplitAndSupport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxSplitAndSupport.Controls.Add(Me.TableLayoutPanelSplitAndSupport)
        Me.GroupBoxSplitAndSupport.Location = New System.Drawing.Point(12, 232)
        Me.GroupBoxSplitAndSupport.Name = "GroupBoxSplitAndSupport"
        Me.GroupBoxSplitAndSupport.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxSplitAndSupport.Size = New System.Drawing.Size(497, 127)
        Me.GroupBoxSplitAndSupport.TabIndex = 112
        Me.GroupBoxSplitAndSupport.TabStop = False
        Me.GroupBoxSplitAndSupport.Text = "Split and support configuration"
        '
        'TableLayoutPanelSplitAndSupport
        '
        Me.TableLayoutPanelSplitAndSupport.AutoSize = True
        Me.TableLayoutPanelSplitAndSupport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelSplitAndSupport.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanelSplitAndSupport.ColumnCount = 3
        Me.TableLayoutPanelSplitAndSupport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSplitAndSupport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSplitAndSupport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.CheckBoxMakeSlopedRight, 2, 3)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.CheckBoxMakeSlopedLeft, 1, 3)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.LabelMakeSloped, 0, 3)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.TableLayoutPanel14, 1, 1)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.CheckBoxSplitMiddle, 0, 1)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.TableLayoutPanel17, 2, 2)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.LabelStart1, 1, 0)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.LabelEnd1, 2, 0)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.TableLayoutPanel15, 1, 2)
        Me.TableLayoutPanelSplitAndSupport.Controls.Add(Me.LabelSupportDist, 0, 2)
        Me.TableLayoutPanelSplitAndSupport.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanelSplitAndSupport.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanelSplitAndSupport.Name = "TableLayoutPanelSplitAndSupport"
        Me.TableLayoutPanelSplitAndSupport.RowCount = 4
        Me.TableLayoutPanelSplitAndSupport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSplitAndSupport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSplitAndSupport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSplitAndSupport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSplitAndSupport.Size = New System.Drawing.Size(485, 95)
        Me.TableLayoutPanelSplitAndSupport.TabIndex = 0
        '
        'CheckBoxMakeSlopedRight
        '
        Me.CheckBoxMakeSlopedRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxMakeSlopedRight.AutoSize = True
        Me.CheckBoxMakeSlopedRight.Location = New System.Drawing.Point(335, 74)
        Me.CheckBoxMakeSlopedRight.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxMakeSlopedRight.Name = "CheckBoxMakeSlopedRight"
        Me.CheckBoxMakeSlopedRight.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxMakeSlopedRight.TabIndex = 114
        Me.CheckBoxMakeSlopedRight.Text = "Sloped"
        Me.CheckBoxMakeSlopedRight.UseVisualStyleBackColor = True
        '
        'CheckBoxMakeSlopedLeft
        '
        Me.CheckBoxMakeSlopedLeft.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxMakeSlopedLeft.AutoSize = True
        Me.CheckBoxMakeSlopedLeft.Location = New System.Drawing.Point(271, 74)
        Me.CheckBoxMakeSlopedLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxMakeSlopedLeft.Name = "CheckBoxMakeSlopedLeft"
        Me.CheckBoxMakeSlopedLeft.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxMakeSlopedLeft.TabIndex = 114
        Me.CheckBoxMakeSlopedLeft.Text = "Sloped"
        Me.CheckBoxMakeSlopedLeft.UseVisualStyleBackColor = True
        '
        'LabelMakeSloped
        '
        Me.LabelMakeSloped.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelMakeSloped.AutoSize = True
        Me.LabelMakeSloped.Location = New System.Drawing.Point(4, 76)
        Me.LabelMakeSloped.Name = "LabelMakeSloped"
        Me.LabelMakeSloped.Size = New System.Drawing.Size(171, 13)
        Me.LabelMakeSloped.TabIndex = 121
        Me.LabelMakeSloped.Text = "Make first panel sloped (if possible)"
        Me.LabelMakeSloped.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel14.AutoSize = True
        Me.TableLayoutPanel14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.Controls.Add(Me.TextBoxSplitMiddleDist, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.ButtonUpdateSplitMiddleFromLine, 1, 0)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(198, 15)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(133, 27)
        Me.TableLayoutPanel14.TabIndex = 114
        '
        'TextBoxSplitMiddleDist
        '
        Me.TextBoxSplitMiddleDist.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxSplitMiddleDist.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSplitMiddleDist.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSplitMiddleDist.GuiValue = 0.0R
        Me.TextBoxSplitMiddleDist.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxSplitMiddleDist.Name = "TextBoxSplitMiddleDist"
        Me.TextBoxSplitMiddleDist.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSplitMiddleDist.TabIndex = 107
        Me.TextBoxSplitMiddleDist.Text = "0,000"
        Me.TextBoxSplitMiddleDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonUpdateSplitMiddleFromLine
        '
        Me.ButtonUpdateSplitMiddleFromLine.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonUpdateSplitMiddleFromLine.AutoSize = True
        Me.ButtonUpdateSplitMiddleFromLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonUpdateSplitMiddleFromLine.Location = New System.Drawing.Point(64, 3)
        Me.ButtonUpdateSplitMiddleFromLine.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonUpdateSplitMiddleFromLine.Name = "ButtonUpdateSplitMiddleFromLine"
        Me.ButtonUpdateSplitMiddleFromLine.Size = New System.Drawing.Size(66, 21)
        Me.ButtonUpdateSplitMiddleFromLine.TabIndex = 117
        Me.ButtonUpdateSplitMiddleFromLine.Text = "Pick line..."
        Me.ButtonUpdateSplitMiddleFromLine.UseVisualStyleBackColor = True
        '
        'CheckBoxSplitMiddle
        '
        Me.CheckBoxSplitMiddle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CheckBoxSplitMiddle.AutoSize = True
        Me.CheckBoxSplitMiddle.Location = New System.Drawing.Point(88, 20)
        Me.CheckBoxSplitMiddle.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxSplitMiddle.Name = "CheckBoxSplitMiddle"
        Me.CheckBoxSplitMiddle.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxSplitMiddle.TabIndex = 114
        Me.CheckBoxSplitMiddle.Text = "Split distance"
        Me.CheckBoxSplitMiddle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxSplitMiddle.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel17.AutoSize = True
        Me.TableLayoutPanel17.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel17.ColumnCount = 3
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel17.Controls.Add(Me.CheckBoxSupportRight, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.ButtonUpdateSupportRightFromLine, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.TextBoxSupportRightDist, 1, 0)
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(332, 43)
        Me.TableLayoutPanel17.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(152, 27)
        Me.TableLayoutPanel17.TabIndex = 114
        '
        'CheckBoxSupportRight
        '
        Me.CheckBoxSupportRight.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxSupportRight.AutoSize = True
        Me.CheckBoxSupportRight.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxSupportRight.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxSupportRight.Name = "CheckBoxSupportRight"
        Me.CheckBoxSupportRight.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxSupportRight.TabIndex = 121
        Me.CheckBoxSupportRight.UseVisualStyleBackColor = True
        '
        'ButtonUpdateSupportRightFromLine
        '
        Me.ButtonUpdateSupportRightFromLine.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonUpdateSupportRightFromLine.AutoSize = True
        Me.ButtonUpdateSupportRightFromLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonUpdateSupportRightFromLine.Location = New System.Drawing.Point(83, 3)
        Me.ButtonUpdateSupportRightFromLine.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonUpdateSupportRightFromLine.Name = "ButtonUpdateSupportRightFromLine"
        Me.ButtonUpdateSupportRightFromLine.Size = New System.Drawing.Size(66, 21)
        Me.ButtonUpdateSupportRightFromLine.TabIndex = 117
        Me.ButtonUpdateSupportRightFromLine.Text = "Pick line..."
        Me.ButtonUpdateSupportRightFromLine.UseVisualStyleBackColor = True
        '
        'TextBoxSupportRightDist
        '
        Me.TextBoxSupportRightDist.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxSupportRightDist.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSupportRightDist.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSupportRightDist.GuiValue = 0.0R
        Me.TextBoxSupportRightDist.Location = New System.Drawing.Point(22, 3)
        Me.TextBoxSupportRightDist.Name = "TextBoxSupportRightDist"
        Me.TextBoxSupportRightDist.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSupportRightDist.TabIndex = 107
        Me.TextBoxSupportRightDist.Text = "0,000"
        Me.TextBoxSupportRightDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelStart1
        '
        Me.LabelStart1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelStart1.AutoSize = True
        Me.LabelStart1.Location = New System.Drawing.Point(182, 1)
        Me.LabelStart1.Name = "LabelStart1"
        Me.LabelStart1.Size = New System.Drawing.Size(146, 13)
        Me.LabelStart1.TabIndex = 118
        Me.LabelStart1.Text = "Start/Left"
        Me.LabelStart1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEnd1
        '
        Me.LabelEnd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelEnd1.AutoSize = True
        Me.LabelEnd1.Location = New System.Drawing.Point(335, 1)
        Me.LabelEnd1.Name = "LabelEnd1"
        Me.LabelEnd1.Size = New System.Drawing.Size(146, 13)
        Me.LabelEnd1.TabIndex = 119
        Me.LabelEnd1.Text = "End/Right"
        Me.LabelEnd1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel15.ColumnCount = 3
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.Controls.Add(Me.CheckBoxSupportLeft, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.ButtonUpdateSupportLeftFromLine, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBoxSupportLeftDist, 1, 0)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(179, 43)
        Me.TableLayoutPanel15.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(152, 27)
        Me.TableLayoutPanel15.TabIndex = 121
        '
        'CheckBoxSupportLeft
        '
        Me.CheckBoxSupportLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxSupportLeft.AutoSize = True
        Me.CheckBoxSupportLeft.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxSupportLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxSupportLeft.Name = "CheckBoxSupportLeft"
        Me.CheckBoxSupportLeft.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxSupportLeft.TabIndex = 121
        Me.CheckBoxSupportLeft.UseVisualStyleBackColor = True
        '
        'ButtonUpdateSupportLeftFromLine
        '
        Me.ButtonUpdateSupportLeftFromLine.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonUpdateSupportLeftFromLine.AutoSize = True
        Me.ButtonUpdateSupportLeftFromLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonUpdateSupportLeftFromLine.Location = New System.Drawing.Point(83, 3)
        Me.ButtonUpdateSupportLeftFromLine.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonUpdateSupportLeftFromLine.Name = "ButtonUpdateSupportLeftFromLine"
        Me.ButtonUpdateSupportLeftFromLine.Size = New System.Drawing.Size(66, 21)
        Me.ButtonUpdateSupportLeftFromLine.TabIndex = 117
        Me.ButtonUpdateSupportLeftFromLine.Text = "Pick line..."
        Me.ButtonUpdateSupportLeftFromLine.UseVisualStyleBackColor = True
        '
        'TextBoxSupportLeftDist
        '
        Me.TextBoxSupportLeftDist.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxSupportLeftDist.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSupportLeftDist.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSupportLeftDist.GuiValue = 0.0R
        Me.TextBoxSupportLeftDist.Location = New System.Drawing.Point(22, 3)
        Me.TextBoxSupportLeftDist.Name = "TextBoxSupportLeftDist"
        Me.TextBoxSupportLeftDist.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSupportLeftDist.TabIndex = 107
        Me.TextBoxSupportLeftDist.Text = "0,000"
        Me.TextBoxSupportLeftDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSupportDist
        '
        Me.LabelSupportDist.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSupportDist.AutoSize = True
        Me.LabelSupportDist.Location = New System.Drawing.Point(4, 50)
        Me.LabelSupportDist.Name = "LabelSupportDist"
        Me.LabelSupportDist.Size = New System.Drawing.Size(171, 13)
        Me.LabelSupportDist.TabIndex = 120
        Me.LabelSupportDist.Text = "Secondary support distance"
        Me.LabelSupportDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.AutoSize = True
        Me.TableLayoutPanel16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.Controls.Add(Me.ButtonUpdateTrussFromRoof, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.CheckBoxRoofTopFaces, 0, 0)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(366, 29)
        Me.TableLayoutPanel16.TabIndex = 113
        '
        'ButtonUpdateTrussFromRoof
        '
        Me.ButtonUpdateTrussFromRoof.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonUpdateTrussFromRoof.AutoSize = True
        Me.ButtonUpdateTrussFromRoof.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonUpdateTrussFromRoof.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonUpdateTrussFromRoof.Location = New System.Drawing.Point(171, 3)
        Me.ButtonUpdateTrussFromRoof.Name = "ButtonUpdateTrussFromRoof"
        Me.ButtonUpdateTrussFromRoof.Size = New System.Drawing.Size(192, 23)
        Me.ButtonUpdateTrussFromRoof.TabIndex = 117
        Me.ButtonUpdateTrussFromRoof.Text = "Recalculate configuration data"
        Me.ButtonUpdateTrussFromRoof.UseVisualStyleBackColor = True
        '
        'CheckBoxRoofTopFaces
        '
        Me.CheckBoxRoofTopFaces.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxRoofTopFaces.AutoSize = True
        Me.CheckBoxRoofTopFaces.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxRoofTopFaces.Name = "CheckBoxRoofTopFaces"
        Me.CheckBoxRoofTopFaces.Size = New System.Drawing.Size(162, 17)
        Me.CheckBoxRoofTopFaces.TabIndex = 1
        Me.CheckBoxRoofTopFaces.Text = "Attach truss to roof top faces"
        Me.CheckBoxRoofTopFaces.UseVisualStyleBackColor = True
        '
        'GroupBoxTrussConfigurationOther
        '
        Me.GroupBoxTrussConfigurationOther.AutoSize = True
        Me.GroupBoxTrussConfigurationOther.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxTrussConfigurationOther.Controls.Add(Me.TableLayoutPanel19)
        Me.GroupBoxTrussConfigurationOther.Location = New System.Drawing.Point(655, 12)
        Me.GroupBoxTrussConfigurationOther.Name = "GroupBoxTrussConfigurationOther"
        Me.GroupBoxTrussConfigurationOther.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxTrussConfigurationOther.Size = New System.Drawing.Size(562, 417)
        Me.GroupBoxTrussConfigurationOther.TabIndex = 90
        Me.GroupBoxTrussConfigurationOther.TabStop = False
        Me.GroupBoxTrussConfigurationOther.Text = "Truss configuration"
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.AutoSize = True
        Me.TableLayoutPanel19.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.Controls.Add(Me.TableLayoutPanel18, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel19.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(550, 385)
        Me.TableLayoutPanel19.TabIndex = 125
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.AutoSize = True
        Me.TableLayoutPanel18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel18.ColumnCount = 5
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBoxLength, 1, 2)
        Me.TableLayoutPanel18.Controls.Add(Me.Label6, 3, 2)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBoxButtCut, 4, 2)
        Me.TableLayoutPanel18.Controls.Add(Me.LabelSpacing, 0, 3)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBoxSpacing, 1, 3)
        Me.TableLayoutPanel18.Controls.Add(Me.LabelTrueNumber, 3, 6)
        Me.TableLayoutPanel18.Controls.Add(Me.LabelNumber, 3, 3)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBoxNumber, 4, 3)
        Me.TableLayoutPanel18.Controls.Add(Me.CheckBoxGirder, 0, 6)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBoxTrueNumber, 4, 6)
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(292, 3)
        Me.TableLayoutPanel18.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 8
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(255, 78)
        Me.TableLayoutPanel18.TabIndex = 114
        '
        'GroupBoxUpdateFromRoof
        '
        Me.GroupBoxUpdateFromRoof.AutoSize = True
        Me.GroupBoxUpdateFromRoof.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxUpdateFromRoof.Controls.Add(Me.TableLayoutPanel16)
        Me.GroupBoxUpdateFromRoof.Location = New System.Drawing.Point(12, 372)
        Me.GroupBoxUpdateFromRoof.Name = "GroupBoxUpdateFromRoof"
        Me.GroupBoxUpdateFromRoof.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxUpdateFromRoof.Size = New System.Drawing.Size(378, 61)
        Me.GroupBoxUpdateFromRoof.TabIndex = 113
        Me.GroupBoxUpdateFromRoof.TabStop = False
        Me.GroupBoxUpdateFromRoof.Text = "Update from roof"
        '
        'FormModifyTruss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1446, 887)
        Me.Controls.Add(Me.GroupBoxUpdateFromRoof)
        Me.Controls.Add(Me.GroupBoxSplitAndSupport)
        Me.Controls.Add(Me.TableLayoutPanelMain)
        Me.Controls.Add(Me.GroupBoxTrussConfigurationOther)
        Me.Controls.Add(Me.GroupBoxTrussConfigurationBySide)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifyTruss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Truss configuration"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.GroupBoxTrussConfigurationBySide.ResumeLayout(False)
        Me.GroupBoxTrussConfigurationBySide.PerformLayout()
        Me.TableLayoutPanelLeftMiddleRight.ResumeLayout(False)
        Me.TableLayoutPanelLeftMiddleRight.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.TableLayoutPanelMain.PerformLayout()
        Me.GroupBoxSplitAndSupport.ResumeLayout(False)
        Me.GroupBoxSplitAndSupport.PerformLayout()
        Me.TableLayoutPanelSplitAndSupport.ResumeLayout(False)
        Me.TableLayoutPanelSplitAndSupport.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.GroupBoxTrussConfigurationOther.ResumeLayout(False)
        Me.GroupBoxTrussConfigurationOther.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.GroupBoxUpdateFromRoof.ResumeLayout(False)
        Me.GroupBoxUpdateFromRoof.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
