Imports System.ComponentModel
Imports Tallenex.Gui.Forms

Partial Class DialogTrussDesignSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogTrussDesignSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioButtonModeRead = New System.Windows.Forms.RadioButton()
        Me.RadioButtonModeModify = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxTrussInsertUpdateOptions = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelTrussInsertUpdateOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBoxCopeType = New System.Windows.Forms.ComboBox()
        Me.CheckBoxAttachTrussToRoofTopFaces = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCopeTrussesByParams = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcConfigureTrussEndsAndOverhang1 = New GalvoLio.Revit.TrussRT.UCConfigureTrussEndsAndOverhang()
        Me.CheckedListBoxFamilyType = New System.Windows.Forms.ListBox()
        Me.PictureBoxTrussType = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelConfiguration = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelTrussModeB = New System.Windows.Forms.Panel()
        Me.LabelSPLC = New System.Windows.Forms.Label()
        Me.TextBoxSPLC = New System.Windows.Forms.TextBox()
        Me.ButtonJackExpert = New System.Windows.Forms.Button()
        Me.CheckBoxCentered = New System.Windows.Forms.CheckBox()
        Me.LabelVWO = New System.Windows.Forms.Label()
        Me.TextBoxVWO = New System.Windows.Forms.TextBox()
        Me.LabelBEV = New System.Windows.Forms.Label()
        Me.TextBoxBEV = New System.Windows.Forms.TextBox()
        Me.LabelBMD = New System.Windows.Forms.Label()
        Me.TextBoxBMD = New System.Windows.Forms.TextBox()
        Me.LabelBMV = New System.Windows.Forms.Label()
        Me.TextBoxBMV = New System.Windows.Forms.TextBox()
        Me.LabelSPLM = New System.Windows.Forms.Label()
        Me.TextBoxSPLM = New System.Windows.Forms.TextBox()
        Me.LabelSPLS = New System.Windows.Forms.Label()
        Me.TextBoxSPLS = New System.Windows.Forms.TextBox()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxTypeMark = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxModifyTruss = New System.Windows.Forms.CheckBox()
        Me.RadioButtonGroupJack = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupCommon = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupHipEnd = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupGable = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupHipGirder = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupValley = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupHipFrame = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupMonoPitch = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTypeRoof = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTypeFloor = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelConfigureAndAttach = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxMaxBchLength = New Tallenex.Gui.Forms.GuiTextBox()
        Me.ButtonConfigureTrussEndsAndOverHangs = New System.Windows.Forms.Button()
        Me.CheckBoxSEP = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCantilivered = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbGenTrussTypes = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxMaxOverhangSearchDist = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxRecalculateBottomChord = New System.Windows.Forms.CheckBox()
        Me.LabelHeelHeightRatio = New System.Windows.Forms.Label()
        Me.TextBoxHeelRatio = New System.Windows.Forms.TextBox()
        Me.GroupBoxFloorTrussBuilderSettings = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelFloorTrussSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxMaxBchLengthFloor = New Tallenex.Gui.Forms.GuiTextBox()
        Me.cbGenFloorTrussTypes = New System.Windows.Forms.ComboBox()
        Me.LabelTrussTypeForFloor = New System.Windows.Forms.Label()
        Me.LabelMaxDistBotChordFloor = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonGroupSpecialMultitype = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupScissors = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.GroupBoxTrussInsertUpdateOptions.SuspendLayout()
        Me.TableLayoutPanelTrussInsertUpdateOptions.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.PictureBoxTrussType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanelConfiguration.SuspendLayout()
        Me.PanelTrussModeB.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanelConfigureAndAttach.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.GroupBoxFloorTrussBuilderSettings.SuspendLayout()
        Me.TableLayoutPanelFloorTrussSettings.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(642, 852)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(67, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RadioButtonModeRead
        '
        Me.RadioButtonModeRead.AutoSize = True
        Me.RadioButtonModeRead.Location = New System.Drawing.Point(3, 26)
        Me.RadioButtonModeRead.Name = "RadioButtonModeRead"
        Me.RadioButtonModeRead.Size = New System.Drawing.Size(97, 17)
        Me.RadioButtonModeRead.TabIndex = 11
        Me.RadioButtonModeRead.TabStop = True
        Me.RadioButtonModeRead.Text = "Read from type"
        Me.RadioButtonModeRead.UseVisualStyleBackColor = True
        Me.RadioButtonModeRead.Visible = False
        '
        'RadioButtonModeModify
        '
        Me.RadioButtonModeModify.AutoSize = True
        Me.RadioButtonModeModify.Location = New System.Drawing.Point(3, 137)
        Me.RadioButtonModeModify.Name = "RadioButtonModeModify"
        Me.RadioButtonModeModify.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonModeModify.TabIndex = 12
        Me.RadioButtonModeModify.TabStop = True
        Me.RadioButtonModeModify.Text = "Modify"
        Me.RadioButtonModeModify.UseVisualStyleBackColor = True
        Me.RadioButtonModeModify.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel7)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(451, 479)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modify roof truss types"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxTrussInsertUpdateOptions, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.CheckedListBoxFamilyType, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(445, 460)
        Me.TableLayoutPanel7.TabIndex = 11
        '
        'GroupBoxTrussInsertUpdateOptions
        '
        Me.GroupBoxTrussInsertUpdateOptions.AutoSize = True
        Me.GroupBoxTrussInsertUpdateOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.SetColumnSpan(Me.GroupBoxTrussInsertUpdateOptions, 2)
        Me.GroupBoxTrussInsertUpdateOptions.Controls.Add(Me.TableLayoutPanelTrussInsertUpdateOptions)
        Me.GroupBoxTrussInsertUpdateOptions.Location = New System.Drawing.Point(3, 194)
        Me.GroupBoxTrussInsertUpdateOptions.Name = "GroupBoxTrussInsertUpdateOptions"
        Me.GroupBoxTrussInsertUpdateOptions.Size = New System.Drawing.Size(439, 263)
        Me.GroupBoxTrussInsertUpdateOptions.TabIndex = 22
        Me.GroupBoxTrussInsertUpdateOptions.TabStop = False
        Me.GroupBoxTrussInsertUpdateOptions.Text = "Truss Insert\Update options"
        '
        'TableLayoutPanelTrussInsertUpdateOptions
        '
        Me.TableLayoutPanelTrussInsertUpdateOptions.AutoSize = True
        Me.TableLayoutPanelTrussInsertUpdateOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelTrussInsertUpdateOptions.ColumnCount = 2
        Me.TableLayoutPanelTrussInsertUpdateOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelTrussInsertUpdateOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelTrussInsertUpdateOptions.Controls.Add(Me.TableLayoutPanel9, 0, 0)
        Me.TableLayoutPanelTrussInsertUpdateOptions.Controls.Add(Me.TableLayoutPanel8, 1, 0)
        Me.TableLayoutPanelTrussInsertUpdateOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTrussInsertUpdateOptions.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanelTrussInsertUpdateOptions.Name = "TableLayoutPanelTrussInsertUpdateOptions"
        Me.TableLayoutPanelTrussInsertUpdateOptions.RowCount = 1
        Me.TableLayoutPanelTrussInsertUpdateOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTrussInsertUpdateOptions.Size = New System.Drawing.Size(433, 244)
        Me.TableLayoutPanelTrussInsertUpdateOptions.TabIndex = 0
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.GroupBox5, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(208, 238)
        Me.TableLayoutPanel9.TabIndex = 12
        '
        'GroupBox5
        '
        Me.GroupBox5.AutoSize = True
        Me.GroupBox5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel11)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(202, 232)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Cutting type for webs"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.ComboBoxCopeType, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.CheckBoxAttachTrussToRoofTopFaces, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.CheckBoxCopeTrussesByParams, 0, 1)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 3
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(196, 213)
        Me.TableLayoutPanel11.TabIndex = 14
        '
        'ComboBoxCopeType
        '
        Me.TableLayoutPanel11.SetColumnSpan(Me.ComboBoxCopeType, 2)
        Me.ComboBoxCopeType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxCopeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCopeType.ItemHeight = 78
        Me.ComboBoxCopeType.Location = New System.Drawing.Point(3, 3)
        Me.ComboBoxCopeType.MaxDropDownItems = 3
        Me.ComboBoxCopeType.Name = "ComboBoxCopeType"
        Me.ComboBoxCopeType.Size = New System.Drawing.Size(124, 84)
        Me.ComboBoxCopeType.TabIndex = 22
        '
        'CheckBoxAttachTrussToRoofTopFaces
        '
        Me.CheckBoxAttachTrussToRoofTopFaces.AutoSize = True
        Me.CheckBoxAttachTrussToRoofTopFaces.Location = New System.Drawing.Point(3, 116)
        Me.CheckBoxAttachTrussToRoofTopFaces.Name = "CheckBoxAttachTrussToRoofTopFaces"
        Me.CheckBoxAttachTrussToRoofTopFaces.Size = New System.Drawing.Size(162, 17)
        Me.CheckBoxAttachTrussToRoofTopFaces.TabIndex = 15
        Me.CheckBoxAttachTrussToRoofTopFaces.Text = "Attach truss to roof top faces"
        Me.CheckBoxAttachTrussToRoofTopFaces.UseVisualStyleBackColor = True
        '
        'CheckBoxCopeTrussesByParams
        '
        Me.CheckBoxCopeTrussesByParams.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCopeTrussesByParams.AutoSize = True
        Me.TableLayoutPanel11.SetColumnSpan(Me.CheckBoxCopeTrussesByParams, 2)
        Me.CheckBoxCopeTrussesByParams.Location = New System.Drawing.Point(3, 93)
        Me.CheckBoxCopeTrussesByParams.Name = "CheckBoxCopeTrussesByParams"
        Me.CheckBoxCopeTrussesByParams.Size = New System.Drawing.Size(190, 17)
        Me.CheckBoxCopeTrussesByParams.TabIndex = 15
        Me.CheckBoxCopeTrussesByParams.Text = "Cope truss elements by parameters"
        Me.CheckBoxCopeTrussesByParams.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.UcConfigureTrussEndsAndOverhang1, 0, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(217, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(213, 238)
        Me.TableLayoutPanel8.TabIndex = 11
        '
        'UcConfigureTrussEndsAndOverhang1
        '
        Me.UcConfigureTrussEndsAndOverhang1.AutoSize = True
        Me.UcConfigureTrussEndsAndOverhang1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UcConfigureTrussEndsAndOverhang1.Location = New System.Drawing.Point(0, 0)
        Me.UcConfigureTrussEndsAndOverhang1.Margin = New System.Windows.Forms.Padding(0)
        Me.UcConfigureTrussEndsAndOverhang1.Name = "UcConfigureTrussEndsAndOverhang1"
        Me.UcConfigureTrussEndsAndOverhang1.Size = New System.Drawing.Size(214, 238)
        Me.UcConfigureTrussEndsAndOverhang1.TabIndex = 0
        '
        'CheckedListBoxFamilyType
        '
        Me.CheckedListBoxFamilyType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.SetColumnSpan(Me.CheckedListBoxFamilyType, 2)
        Me.CheckedListBoxFamilyType.FormattingEnabled = True
        Me.CheckedListBoxFamilyType.Location = New System.Drawing.Point(3, 3)
        Me.CheckedListBoxFamilyType.Name = "CheckedListBoxFamilyType"
        Me.CheckedListBoxFamilyType.Size = New System.Drawing.Size(439, 173)
        Me.CheckedListBoxFamilyType.Sorted = True
        Me.CheckedListBoxFamilyType.TabIndex = 10
        '
        'PictureBoxTrussType
        '
        Me.PictureBoxTrussType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PictureBoxTrussType.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBoxTrussType.Location = New System.Drawing.Point(173, 3)
        Me.PictureBoxTrussType.Name = "PictureBoxTrussType"
        Me.TableLayoutPanelConfiguration.SetRowSpan(Me.PictureBoxTrussType, 2)
        Me.PictureBoxTrussType.Size = New System.Drawing.Size(128, 128)
        Me.PictureBoxTrussType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxTrussType.TabIndex = 0
        Me.PictureBoxTrussType.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanelConfiguration)
        Me.GroupBox3.Location = New System.Drawing.Point(460, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(310, 479)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Configuration"
        '
        'TableLayoutPanelConfiguration
        '
        Me.TableLayoutPanelConfiguration.AutoSize = True
        Me.TableLayoutPanelConfiguration.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelConfiguration.ColumnCount = 2
        Me.TableLayoutPanelConfiguration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelConfiguration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.PanelTrussModeB, 0, 8)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.RadioButtonModeRead, 0, 1)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.TextBoxDescription, 0, 7)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.TextBoxComments, 0, 5)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.TableLayoutPanel14, 0, 3)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.PictureBoxTrussType, 1, 0)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.RadioButtonModeModify, 0, 2)
        Me.TableLayoutPanelConfiguration.Controls.Add(Me.CheckBoxModifyTruss, 0, 0)
        Me.TableLayoutPanelConfiguration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelConfiguration.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanelConfiguration.Name = "TableLayoutPanelConfiguration"
        Me.TableLayoutPanelConfiguration.RowCount = 9
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfiguration.Size = New System.Drawing.Size(304, 460)
        Me.TableLayoutPanelConfiguration.TabIndex = 22
        '
        'PanelTrussModeB
        '
        Me.TableLayoutPanelConfiguration.SetColumnSpan(Me.PanelTrussModeB, 2)
        Me.PanelTrussModeB.Controls.Add(Me.LabelSPLC)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxSPLC)
        Me.PanelTrussModeB.Controls.Add(Me.ButtonJackExpert)
        Me.PanelTrussModeB.Controls.Add(Me.CheckBoxCentered)
        Me.PanelTrussModeB.Controls.Add(Me.LabelVWO)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxVWO)
        Me.PanelTrussModeB.Controls.Add(Me.LabelBEV)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxBEV)
        Me.PanelTrussModeB.Controls.Add(Me.LabelBMD)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxBMD)
        Me.PanelTrussModeB.Controls.Add(Me.LabelBMV)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxBMV)
        Me.PanelTrussModeB.Controls.Add(Me.LabelSPLM)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxSPLM)
        Me.PanelTrussModeB.Controls.Add(Me.LabelSPLS)
        Me.PanelTrussModeB.Controls.Add(Me.TextBoxSPLS)
        Me.PanelTrussModeB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTrussModeB.Location = New System.Drawing.Point(3, 328)
        Me.PanelTrussModeB.Name = "PanelTrussModeB"
        Me.PanelTrussModeB.Size = New System.Drawing.Size(298, 129)
        Me.PanelTrussModeB.TabIndex = 23
        '
        'LabelSPLC
        '
        Me.LabelSPLC.AutoSize = True
        Me.LabelSPLC.Location = New System.Drawing.Point(23, 58)
        Me.LabelSPLC.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSPLC.Name = "LabelSPLC"
        Me.LabelSPLC.Size = New System.Drawing.Size(34, 13)
        Me.LabelSPLC.TabIndex = 55
        Me.LabelSPLC.Text = "SPLC"
        Me.LabelSPLC.Visible = False
        '
        'TextBoxSPLC
        '
        Me.TextBoxSPLC.Location = New System.Drawing.Point(70, 55)
        Me.TextBoxSPLC.Name = "TextBoxSPLC"
        Me.TextBoxSPLC.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSPLC.TabIndex = 17
        Me.TextBoxSPLC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxSPLC.Visible = False
        '
        'ButtonJackExpert
        '
        Me.ButtonJackExpert.AutoSize = True
        Me.ButtonJackExpert.Location = New System.Drawing.Point(155, 81)
        Me.ButtonJackExpert.Name = "ButtonJackExpert"
        Me.ButtonJackExpert.Size = New System.Drawing.Size(125, 23)
        Me.ButtonJackExpert.TabIndex = 23
        Me.ButtonJackExpert.Text = "Jack expert..."
        Me.ButtonJackExpert.UseVisualStyleBackColor = True
        '
        'CheckBoxCentered
        '
        Me.CheckBoxCentered.AutoSize = True
        Me.CheckBoxCentered.Location = New System.Drawing.Point(21, 107)
        Me.CheckBoxCentered.Name = "CheckBoxCentered"
        Me.CheckBoxCentered.Size = New System.Drawing.Size(69, 17)
        Me.CheckBoxCentered.TabIndex = 19
        Me.CheckBoxCentered.Text = "Centered"
        Me.CheckBoxCentered.UseVisualStyleBackColor = True
        '
        'LabelVWO
        '
        Me.LabelVWO.AutoSize = True
        Me.LabelVWO.Location = New System.Drawing.Point(18, 84)
        Me.LabelVWO.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelVWO.Name = "LabelVWO"
        Me.LabelVWO.Size = New System.Drawing.Size(39, 13)
        Me.LabelVWO.TabIndex = 50
        Me.LabelVWO.Text = "VW_O"
        Me.LabelVWO.Visible = False
        '
        'TextBoxVWO
        '
        Me.TextBoxVWO.Location = New System.Drawing.Point(70, 81)
        Me.TextBoxVWO.Name = "TextBoxVWO"
        Me.TextBoxVWO.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxVWO.TabIndex = 18
        Me.TextBoxVWO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxVWO.Visible = False
        '
        'LabelBEV
        '
        Me.LabelBEV.AutoSize = True
        Me.LabelBEV.Location = New System.Drawing.Point(167, 6)
        Me.LabelBEV.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelBEV.Name = "LabelBEV"
        Me.LabelBEV.Size = New System.Drawing.Size(28, 13)
        Me.LabelBEV.TabIndex = 48
        Me.LabelBEV.Text = "BEV"
        '
        'TextBoxBEV
        '
        Me.TextBoxBEV.Location = New System.Drawing.Point(210, 3)
        Me.TextBoxBEV.Name = "TextBoxBEV"
        Me.TextBoxBEV.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxBEV.TabIndex = 20
        Me.TextBoxBEV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelBMD
        '
        Me.LabelBMD.AutoSize = True
        Me.LabelBMD.Location = New System.Drawing.Point(167, 32)
        Me.LabelBMD.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelBMD.Name = "LabelBMD"
        Me.LabelBMD.Size = New System.Drawing.Size(31, 13)
        Me.LabelBMD.TabIndex = 46
        Me.LabelBMD.Text = "BMD"
        '
        'TextBoxBMD
        '
        Me.TextBoxBMD.Location = New System.Drawing.Point(210, 29)
        Me.TextBoxBMD.Name = "TextBoxBMD"
        Me.TextBoxBMD.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxBMD.TabIndex = 21
        Me.TextBoxBMD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelBMV
        '
        Me.LabelBMV.AutoSize = True
        Me.LabelBMV.Location = New System.Drawing.Point(167, 58)
        Me.LabelBMV.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelBMV.Name = "LabelBMV"
        Me.LabelBMV.Size = New System.Drawing.Size(30, 13)
        Me.LabelBMV.TabIndex = 44
        Me.LabelBMV.Text = "BMV"
        '
        'TextBoxBMV
        '
        Me.TextBoxBMV.Location = New System.Drawing.Point(210, 55)
        Me.TextBoxBMV.Name = "TextBoxBMV"
        Me.TextBoxBMV.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxBMV.TabIndex = 22
        Me.TextBoxBMV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSPLM
        '
        Me.LabelSPLM.AutoSize = True
        Me.LabelSPLM.Location = New System.Drawing.Point(21, 6)
        Me.LabelSPLM.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSPLM.Name = "LabelSPLM"
        Me.LabelSPLM.Size = New System.Drawing.Size(36, 13)
        Me.LabelSPLM.TabIndex = 40
        Me.LabelSPLM.Text = "SPLM"
        Me.LabelSPLM.Visible = False
        '
        'TextBoxSPLM
        '
        Me.TextBoxSPLM.Location = New System.Drawing.Point(70, 3)
        Me.TextBoxSPLM.Name = "TextBoxSPLM"
        Me.TextBoxSPLM.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSPLM.TabIndex = 15
        Me.TextBoxSPLM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxSPLM.Visible = False
        '
        'LabelSPLS
        '
        Me.LabelSPLS.AutoSize = True
        Me.LabelSPLS.Location = New System.Drawing.Point(23, 32)
        Me.LabelSPLS.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSPLS.Name = "LabelSPLS"
        Me.LabelSPLS.Size = New System.Drawing.Size(34, 13)
        Me.LabelSPLS.TabIndex = 42
        Me.LabelSPLS.Text = "SPLS"
        Me.LabelSPLS.Visible = False
        '
        'TextBoxSPLS
        '
        Me.TextBoxSPLS.Location = New System.Drawing.Point(70, 29)
        Me.TextBoxSPLS.Name = "TextBoxSPLS"
        Me.TextBoxSPLS.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSPLS.TabIndex = 16
        Me.TextBoxSPLS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxSPLS.Visible = False
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.AcceptsReturn = True
        Me.TableLayoutPanelConfiguration.SetColumnSpan(Me.TextBoxDescription, 2)
        Me.TextBoxDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxDescription.Location = New System.Drawing.Point(3, 276)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxDescription.Size = New System.Drawing.Size(298, 46)
        Me.TextBoxDescription.TabIndex = 14
        Me.TextBoxDescription.Text = "some multiline sample text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "second line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "third line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.TableLayoutPanelConfiguration.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Location = New System.Drawing.Point(3, 257)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Description"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxComments
        '
        Me.TextBoxComments.AcceptsReturn = True
        Me.TableLayoutPanelConfiguration.SetColumnSpan(Me.TextBoxComments, 2)
        Me.TextBoxComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxComments.Location = New System.Drawing.Point(3, 205)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxComments.Size = New System.Drawing.Size(298, 46)
        Me.TextBoxComments.TabIndex = 13
        Me.TextBoxComments.Text = "some multiline sample text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "second line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "third line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.AutoSize = True
        Me.TableLayoutPanel14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanelConfiguration.SetColumnSpan(Me.TableLayoutPanel14, 2)
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TextBoxTypeMark, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(0, 157)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(304, 26)
        Me.TableLayoutPanel14.TabIndex = 13
        '
        'TextBoxTypeMark
        '
        Me.TextBoxTypeMark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTypeMark.Location = New System.Drawing.Point(66, 3)
        Me.TextBoxTypeMark.Name = "TextBoxTypeMark"
        Me.TextBoxTypeMark.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxTypeMark.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Type mark"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanelConfiguration.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Location = New System.Drawing.Point(3, 186)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Type comments"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxModifyTruss
        '
        Me.CheckBoxModifyTruss.AutoSize = True
        Me.CheckBoxModifyTruss.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxModifyTruss.Name = "CheckBoxModifyTruss"
        Me.CheckBoxModifyTruss.Size = New System.Drawing.Size(57, 17)
        Me.CheckBoxModifyTruss.TabIndex = 45
        Me.CheckBoxModifyTruss.Text = "Modify"
        Me.CheckBoxModifyTruss.UseVisualStyleBackColor = True
        '
        'RadioButtonGroupJack
        '
        Me.RadioButtonGroupJack.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupJack.AutoSize = True
        Me.RadioButtonGroupJack.Checked = True
        Me.RadioButtonGroupJack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupJack.Location = New System.Drawing.Point(496, 3)
        Me.RadioButtonGroupJack.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupJack.Name = "RadioButtonGroupJack"
        Me.RadioButtonGroupJack.Size = New System.Drawing.Size(44, 21)
        Me.RadioButtonGroupJack.TabIndex = 3
        Me.RadioButtonGroupJack.TabStop = True
        Me.RadioButtonGroupJack.Text = "Jack"
        Me.RadioButtonGroupJack.UseVisualStyleBackColor = True
        '
        'RadioButtonGroupCommon
        '
        Me.RadioButtonGroupCommon.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupCommon.AutoSize = True
        Me.RadioButtonGroupCommon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupCommon.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonGroupCommon.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupCommon.Name = "RadioButtonGroupCommon"
        Me.RadioButtonGroupCommon.Size = New System.Drawing.Size(64, 21)
        Me.RadioButtonGroupCommon.TabIndex = 1
        Me.RadioButtonGroupCommon.Text = "Common"
        Me.RadioButtonGroupCommon.UseVisualStyleBackColor = True
        Me.RadioButtonGroupCommon.Visible = False
        '
        'RadioButtonGroupHipEnd
        '
        Me.RadioButtonGroupHipEnd.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupHipEnd.AutoSize = True
        Me.RadioButtonGroupHipEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupHipEnd.Location = New System.Drawing.Point(429, 3)
        Me.RadioButtonGroupHipEnd.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupHipEnd.Name = "RadioButtonGroupHipEnd"
        Me.RadioButtonGroupHipEnd.Size = New System.Drawing.Size(61, 21)
        Me.RadioButtonGroupHipEnd.TabIndex = 2
        Me.RadioButtonGroupHipEnd.Text = "Hip end"
        Me.RadioButtonGroupHipEnd.UseVisualStyleBackColor = True
        Me.RadioButtonGroupHipEnd.Visible = False
        '
        'RadioButtonGroupGable
        '
        Me.RadioButtonGroupGable.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupGable.AutoSize = True
        Me.RadioButtonGroupGable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupGable.Location = New System.Drawing.Point(143, 3)
        Me.RadioButtonGroupGable.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupGable.Name = "RadioButtonGroupGable"
        Me.RadioButtonGroupGable.Size = New System.Drawing.Size(75, 21)
        Me.RadioButtonGroupGable.TabIndex = 7
        Me.RadioButtonGroupGable.Text = "Gable end"
        Me.RadioButtonGroupGable.UseVisualStyleBackColor = True
        Me.RadioButtonGroupGable.Visible = False
        '
        'RadioButtonGroupHipGirder
        '
        Me.RadioButtonGroupHipGirder.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupHipGirder.AutoSize = True
        Me.RadioButtonGroupHipGirder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupHipGirder.Location = New System.Drawing.Point(546, 3)
        Me.RadioButtonGroupHipGirder.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupHipGirder.Name = "RadioButtonGroupHipGirder"
        Me.RadioButtonGroupHipGirder.Size = New System.Drawing.Size(90, 21)
        Me.RadioButtonGroupHipGirder.TabIndex = 5
        Me.RadioButtonGroupHipGirder.Text = "Corner girder"
        Me.RadioButtonGroupHipGirder.UseVisualStyleBackColor = True
        '
        'RadioButtonGroupValley
        '
        Me.RadioButtonGroupValley.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupValley.AutoSize = True
        Me.RadioButtonGroupValley.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupValley.Location = New System.Drawing.Point(642, 3)
        Me.RadioButtonGroupValley.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupValley.Name = "RadioButtonGroupValley"
        Me.RadioButtonGroupValley.Size = New System.Drawing.Size(51, 21)
        Me.RadioButtonGroupValley.TabIndex = 6
        Me.RadioButtonGroupValley.Text = "Valley"
        Me.RadioButtonGroupValley.UseVisualStyleBackColor = True
        Me.RadioButtonGroupValley.Visible = False
        '
        'RadioButtonGroupHipFrame
        '
        Me.RadioButtonGroupHipFrame.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupHipFrame.AutoSize = True
        Me.RadioButtonGroupHipFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupHipFrame.Location = New System.Drawing.Point(699, 3)
        Me.RadioButtonGroupHipFrame.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupHipFrame.Name = "RadioButtonGroupHipFrame"
        Me.RadioButtonGroupHipFrame.Size = New System.Drawing.Size(71, 21)
        Me.RadioButtonGroupHipFrame.TabIndex = 8
        Me.RadioButtonGroupHipFrame.Text = "Hip frame"
        Me.RadioButtonGroupHipFrame.UseVisualStyleBackColor = True
        Me.RadioButtonGroupHipFrame.Visible = False
        '
        'RadioButtonGroupMonoPitch
        '
        Me.RadioButtonGroupMonoPitch.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupMonoPitch.AutoSize = True
        Me.RadioButtonGroupMonoPitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupMonoPitch.Location = New System.Drawing.Point(224, 3)
        Me.RadioButtonGroupMonoPitch.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupMonoPitch.Name = "RadioButtonGroupMonoPitch"
        Me.RadioButtonGroupMonoPitch.Size = New System.Drawing.Size(80, 21)
        Me.RadioButtonGroupMonoPitch.TabIndex = 4
        Me.RadioButtonGroupMonoPitch.Text = "Mono pitch"
        Me.RadioButtonGroupMonoPitch.UseVisualStyleBackColor = True
        Me.RadioButtonGroupMonoPitch.Visible = False
        '
        'RadioButtonTypeRoof
        '
        Me.RadioButtonTypeRoof.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonTypeRoof.AutoSize = True
        Me.RadioButtonTypeRoof.Checked = True
        Me.RadioButtonTypeRoof.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonTypeRoof.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonTypeRoof.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.RadioButtonTypeRoof.Name = "RadioButtonTypeRoof"
        Me.RadioButtonTypeRoof.Size = New System.Drawing.Size(88, 23)
        Me.RadioButtonTypeRoof.TabIndex = 17
        Me.RadioButtonTypeRoof.TabStop = True
        Me.RadioButtonTypeRoof.Text = "Roof trusses"
        Me.RadioButtonTypeRoof.UseVisualStyleBackColor = True
        '
        'RadioButtonTypeFloor
        '
        Me.RadioButtonTypeFloor.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonTypeFloor.AutoSize = True
        Me.RadioButtonTypeFloor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonTypeFloor.Location = New System.Drawing.Point(99, 3)
        Me.RadioButtonTypeFloor.Name = "RadioButtonTypeFloor"
        Me.RadioButtonTypeFloor.Size = New System.Drawing.Size(89, 23)
        Me.RadioButtonTypeFloor.TabIndex = 18
        Me.RadioButtonTypeFloor.Text = "Floor trusses"
        Me.RadioButtonTypeFloor.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanelConfigureAndAttach, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(779, 824)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'TableLayoutPanelConfigureAndAttach
        '
        Me.TableLayoutPanelConfigureAndAttach.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelConfigureAndAttach.AutoSize = True
        Me.TableLayoutPanelConfigureAndAttach.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelConfigureAndAttach.ColumnCount = 2
        Me.TableLayoutPanelConfigureAndAttach.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelConfigureAndAttach.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelConfigureAndAttach.Controls.Add(Me.TableLayoutPanel12, 0, 0)
        Me.TableLayoutPanelConfigureAndAttach.Location = New System.Drawing.Point(0, 524)
        Me.TableLayoutPanelConfigureAndAttach.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelConfigureAndAttach.Name = "TableLayoutPanelConfigureAndAttach"
        Me.TableLayoutPanelConfigureAndAttach.RowCount = 1
        Me.TableLayoutPanelConfigureAndAttach.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelConfigureAndAttach.Size = New System.Drawing.Size(779, 300)
        Me.TableLayoutPanelConfigureAndAttach.TabIndex = 16
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.AutoSize = True
        Me.TableLayoutPanel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel10, 0, 0)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 2
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(552, 294)
        Me.TableLayoutPanel12.TabIndex = 23
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxMaxBchLength, 0, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.ButtonConfigureTrussEndsAndOverHangs, 0, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBoxSEP, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBoxCantilivered, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.cbGenTrussTypes, 1, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxMaxOverhangSearchDist, 1, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBoxRecalculateBottomChord, 1, 8)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelHeelHeightRatio, 0, 7)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBoxHeelRatio, 1, 7)
        Me.TableLayoutPanel10.Controls.Add(Me.GroupBoxFloorTrussBuilderSettings, 0, 9)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 10
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(546, 288)
        Me.TableLayoutPanel10.TabIndex = 22
        '
        'TextBoxMaxBchLength
        '
        Me.TextBoxMaxBchLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxMaxBchLength.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMaxBchLength.GuiHardMetricMax = 9999999.0R
        Me.TextBoxMaxBchLength.GuiHardMetricMin = 0.0R
        Me.TextBoxMaxBchLength.GuiImperialMax = 99999.0R
        Me.TextBoxMaxBchLength.GuiImperialMin = 0.0R
        Me.TextBoxMaxBchLength.GuiMetricMax = 999999.0R
        Me.TextBoxMaxBchLength.GuiMetricMin = 0.0R
        Me.TextBoxMaxBchLength.GuiValue = 20.0R
        Me.TextBoxMaxBchLength.Location = New System.Drawing.Point(278, 105)
        Me.TextBoxMaxBchLength.Name = "TextBoxMaxBchLength"
        Me.TextBoxMaxBchLength.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxMaxBchLength.TabIndex = 18
        Me.TextBoxMaxBchLength.Text = "240,000"
        '
        'ButtonConfigureTrussEndsAndOverHangs
        '
        Me.ButtonConfigureTrussEndsAndOverHangs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonConfigureTrussEndsAndOverHangs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.SetColumnSpan(Me.ButtonConfigureTrussEndsAndOverHangs, 2)
        Me.ButtonConfigureTrussEndsAndOverHangs.Location = New System.Drawing.Point(3, 49)
        Me.ButtonConfigureTrussEndsAndOverHangs.MinimumSize = New System.Drawing.Size(264, 23)
        Me.ButtonConfigureTrussEndsAndOverHangs.Name = "ButtonConfigureTrussEndsAndOverHangs"
        Me.ButtonConfigureTrussEndsAndOverHangs.Size = New System.Drawing.Size(442, 23)
        Me.ButtonConfigureTrussEndsAndOverHangs.TabIndex = 14
        Me.ButtonConfigureTrussEndsAndOverHangs.Text = "Configure Truss Ends and Overhangs"
        Me.ButtonConfigureTrussEndsAndOverHangs.UseVisualStyleBackColor = True
        Me.ButtonConfigureTrussEndsAndOverHangs.Visible = False
        '
        'CheckBoxSEP
        '
        Me.CheckBoxSEP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxSEP.AutoSize = True
        Me.CheckBoxSEP.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxSEP.Name = "CheckBoxSEP"
        Me.CheckBoxSEP.Size = New System.Drawing.Size(47, 17)
        Me.CheckBoxSEP.TabIndex = 6
        Me.CheckBoxSEP.Text = "SEP"
        Me.CheckBoxSEP.UseVisualStyleBackColor = True
        Me.CheckBoxSEP.Visible = False
        '
        'CheckBoxCantilivered
        '
        Me.CheckBoxCantilivered.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCantilivered.AutoSize = True
        Me.TableLayoutPanel10.SetColumnSpan(Me.CheckBoxCantilivered, 2)
        Me.CheckBoxCantilivered.Location = New System.Drawing.Point(3, 26)
        Me.CheckBoxCantilivered.Name = "CheckBoxCantilivered"
        Me.CheckBoxCantilivered.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxCantilivered.TabIndex = 6
        Me.CheckBoxCantilivered.Text = "Cantilivered trusses"
        Me.CheckBoxCantilivered.UseVisualStyleBackColor = True
        Me.CheckBoxCantilivered.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Default roof truss type for Truss Builder:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbGenTrussTypes
        '
        Me.cbGenTrussTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbGenTrussTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGenTrussTypes.FormattingEnabled = True
        Me.cbGenTrussTypes.Location = New System.Drawing.Point(278, 78)
        Me.cbGenTrussTypes.Name = "cbGenTrussTypes"
        Me.cbGenTrussTypes.Size = New System.Drawing.Size(265, 21)
        Me.cbGenTrussTypes.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(199, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Max distance for roof truss bottom chord:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Max overhang search distance:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxMaxOverhangSearchDist
        '
        Me.TextBoxMaxOverhangSearchDist.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxMaxOverhangSearchDist.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMaxOverhangSearchDist.GuiHardMetricMax = 9999999.0R
        Me.TextBoxMaxOverhangSearchDist.GuiHardMetricMin = 0.0R
        Me.TextBoxMaxOverhangSearchDist.GuiImperialMax = 99999.0R
        Me.TextBoxMaxOverhangSearchDist.GuiImperialMin = 0.0R
        Me.TextBoxMaxOverhangSearchDist.GuiMetricMax = 999999.0R
        Me.TextBoxMaxOverhangSearchDist.GuiMetricMin = 0.0R
        Me.TextBoxMaxOverhangSearchDist.GuiValue = 4.0R
        Me.TextBoxMaxOverhangSearchDist.Location = New System.Drawing.Point(278, 131)
        Me.TextBoxMaxOverhangSearchDist.Name = "TextBoxMaxOverhangSearchDist"
        Me.TextBoxMaxOverhangSearchDist.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxMaxOverhangSearchDist.TabIndex = 18
        Me.TextBoxMaxOverhangSearchDist.Text = "48,000"
        '
        'CheckBoxRecalculateBottomChord
        '
        Me.CheckBoxRecalculateBottomChord.AutoSize = True
        Me.CheckBoxRecalculateBottomChord.Location = New System.Drawing.Point(278, 183)
        Me.CheckBoxRecalculateBottomChord.Name = "CheckBoxRecalculateBottomChord"
        Me.CheckBoxRecalculateBottomChord.Size = New System.Drawing.Size(150, 17)
        Me.CheckBoxRecalculateBottomChord.TabIndex = 15
        Me.CheckBoxRecalculateBottomChord.Text = "Recalculate Bottom Chord"
        Me.CheckBoxRecalculateBottomChord.UseVisualStyleBackColor = True
        '
        'LabelHeelHeightRatio
        '
        Me.LabelHeelHeightRatio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelHeelHeightRatio.AutoSize = True
        Me.LabelHeelHeightRatio.Location = New System.Drawing.Point(3, 160)
        Me.LabelHeelHeightRatio.Name = "LabelHeelHeightRatio"
        Me.LabelHeelHeightRatio.Size = New System.Drawing.Size(269, 13)
        Me.LabelHeelHeightRatio.TabIndex = 16
        Me.LabelHeelHeightRatio.Text = "Minimal Truss Heel Height Ratio (/Depth of Top Chord):"
        Me.LabelHeelHeightRatio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxHeelRatio
        '
        Me.TextBoxHeelRatio.Location = New System.Drawing.Point(278, 157)
        Me.TextBoxHeelRatio.Name = "TextBoxHeelRatio"
        Me.TextBoxHeelRatio.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxHeelRatio.TabIndex = 15
        Me.TextBoxHeelRatio.Text = "2"
        Me.TextBoxHeelRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBoxFloorTrussBuilderSettings
        '
        Me.TableLayoutPanel10.SetColumnSpan(Me.GroupBoxFloorTrussBuilderSettings, 2)
        Me.GroupBoxFloorTrussBuilderSettings.Controls.Add(Me.TableLayoutPanelFloorTrussSettings)
        Me.GroupBoxFloorTrussBuilderSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxFloorTrussBuilderSettings.Location = New System.Drawing.Point(3, 206)
        Me.GroupBoxFloorTrussBuilderSettings.Name = "GroupBoxFloorTrussBuilderSettings"
        Me.GroupBoxFloorTrussBuilderSettings.Size = New System.Drawing.Size(540, 79)
        Me.GroupBoxFloorTrussBuilderSettings.TabIndex = 19
        Me.GroupBoxFloorTrussBuilderSettings.TabStop = False
        Me.GroupBoxFloorTrussBuilderSettings.Text = "Floor truss settings"
        Me.GroupBoxFloorTrussBuilderSettings.Visible = False
        '
        'TableLayoutPanelFloorTrussSettings
        '
        Me.TableLayoutPanelFloorTrussSettings.ColumnCount = 2
        Me.TableLayoutPanelFloorTrussSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelFloorTrussSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelFloorTrussSettings.Controls.Add(Me.TextBoxMaxBchLengthFloor, 1, 1)
        Me.TableLayoutPanelFloorTrussSettings.Controls.Add(Me.cbGenFloorTrussTypes, 1, 0)
        Me.TableLayoutPanelFloorTrussSettings.Controls.Add(Me.LabelTrussTypeForFloor, 0, 0)
        Me.TableLayoutPanelFloorTrussSettings.Controls.Add(Me.LabelMaxDistBotChordFloor, 0, 1)
        Me.TableLayoutPanelFloorTrussSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelFloorTrussSettings.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanelFloorTrussSettings.Name = "TableLayoutPanelFloorTrussSettings"
        Me.TableLayoutPanelFloorTrussSettings.RowCount = 2
        Me.TableLayoutPanelFloorTrussSettings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelFloorTrussSettings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelFloorTrussSettings.Size = New System.Drawing.Size(534, 57)
        Me.TableLayoutPanelFloorTrussSettings.TabIndex = 0
        '
        'TextBoxMaxBchLengthFloor
        '
        Me.TextBoxMaxBchLengthFloor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxMaxBchLengthFloor.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMaxBchLengthFloor.GuiHardMetricMax = 9999999.0R
        Me.TextBoxMaxBchLengthFloor.GuiHardMetricMin = 0.0R
        Me.TextBoxMaxBchLengthFloor.GuiImperialMax = 99999.0R
        Me.TextBoxMaxBchLengthFloor.GuiImperialMin = 0.0R
        Me.TextBoxMaxBchLengthFloor.GuiMetricMax = 999999.0R
        Me.TextBoxMaxBchLengthFloor.GuiMetricMin = 0.0R
        Me.TextBoxMaxBchLengthFloor.GuiValue = 20.0R
        Me.TextBoxMaxBchLengthFloor.Location = New System.Drawing.Point(210, 32)
        Me.TextBoxMaxBchLengthFloor.Name = "TextBoxMaxBchLengthFloor"
        Me.TextBoxMaxBchLengthFloor.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxMaxBchLengthFloor.TabIndex = 18
        Me.TextBoxMaxBchLengthFloor.Text = "240,000"
        '
        'cbGenFloorTrussTypes
        '
        Me.cbGenFloorTrussTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbGenFloorTrussTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGenFloorTrussTypes.FormattingEnabled = True
        Me.cbGenFloorTrussTypes.Location = New System.Drawing.Point(210, 3)
        Me.cbGenFloorTrussTypes.Name = "cbGenFloorTrussTypes"
        Me.cbGenFloorTrussTypes.Size = New System.Drawing.Size(321, 21)
        Me.cbGenFloorTrussTypes.TabIndex = 18
        '
        'LabelTrussTypeForFloor
        '
        Me.LabelTrussTypeForFloor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelTrussTypeForFloor.AutoSize = True
        Me.LabelTrussTypeForFloor.Location = New System.Drawing.Point(3, 7)
        Me.LabelTrussTypeForFloor.Name = "LabelTrussTypeForFloor"
        Me.LabelTrussTypeForFloor.Size = New System.Drawing.Size(194, 13)
        Me.LabelTrussTypeForFloor.TabIndex = 16
        Me.LabelTrussTypeForFloor.Text = "Default floor truss type for Truss Builder:"
        Me.LabelTrussTypeForFloor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMaxDistBotChordFloor
        '
        Me.LabelMaxDistBotChordFloor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMaxDistBotChordFloor.AutoSize = True
        Me.LabelMaxDistBotChordFloor.Location = New System.Drawing.Point(3, 35)
        Me.LabelMaxDistBotChordFloor.Name = "LabelMaxDistBotChordFloor"
        Me.LabelMaxDistBotChordFloor.Size = New System.Drawing.Size(201, 13)
        Me.LabelMaxDistBotChordFloor.TabIndex = 16
        Me.LabelMaxDistBotChordFloor.Text = "Max distance for floor truss bottom chord:"
        Me.LabelMaxDistBotChordFloor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 10
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupSpecialMultitype, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupCommon, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupHipFrame, 9, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupHipEnd, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupJack, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupValley, 8, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupMonoPitch, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupHipGirder, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupScissors, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButtonGroupGable, 2, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(773, 27)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'RadioButtonGroupSpecialMultitype
        '
        Me.RadioButtonGroupSpecialMultitype.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupSpecialMultitype.AutoSize = True
        Me.RadioButtonGroupSpecialMultitype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupSpecialMultitype.Location = New System.Drawing.Point(310, 3)
        Me.RadioButtonGroupSpecialMultitype.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupSpecialMultitype.Name = "RadioButtonGroupSpecialMultitype"
        Me.RadioButtonGroupSpecialMultitype.Size = New System.Drawing.Size(113, 21)
        Me.RadioButtonGroupSpecialMultitype.TabIndex = 23
        Me.RadioButtonGroupSpecialMultitype.Text = "Special multitype"
        Me.RadioButtonGroupSpecialMultitype.UseVisualStyleBackColor = True
        Me.RadioButtonGroupSpecialMultitype.Visible = False
        '
        'RadioButtonGroupScissors
        '
        Me.RadioButtonGroupScissors.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonGroupScissors.AutoSize = True
        Me.RadioButtonGroupScissors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.RadioButtonGroupScissors.Location = New System.Drawing.Point(73, 3)
        Me.RadioButtonGroupScissors.MaximumSize = New System.Drawing.Size(0, 21)
        Me.RadioButtonGroupScissors.Name = "RadioButtonGroupScissors"
        Me.RadioButtonGroupScissors.Size = New System.Drawing.Size(64, 21)
        Me.RadioButtonGroupScissors.TabIndex = 22
        Me.RadioButtonGroupScissors.Text = "Scissors"
        Me.RadioButtonGroupScissors.UseVisualStyleBackColor = True
        Me.RadioButtonGroupScissors.Visible = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox3, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 36)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(773, 485)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.RadioButtonTypeRoof, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.RadioButtonTypeFloor, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(191, 29)
        Me.TableLayoutPanel5.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(785, 843)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Truss settings"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(791, 884)
        Me.TableLayoutPanel6.TabIndex = 21
        '
        'ImageListBeams
        '
        Me.ImageListBeams.ImageStream = CType(resources.GetObject("ImageListBeams.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeams.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeams.Images.SetKeyName(0, "Cut_NoCut.png")
        Me.ImageListBeams.Images.SetKeyName(1, "Cut_Standard.png")
        Me.ImageListBeams.Images.SetKeyName(2, "Cut_Vertical.png")
        '
        'DialogTrussDesignSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(820, 929)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogTrussDesignSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Truss Design Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.GroupBoxTrussInsertUpdateOptions.ResumeLayout(False)
        Me.GroupBoxTrussInsertUpdateOptions.PerformLayout()
        Me.TableLayoutPanelTrussInsertUpdateOptions.ResumeLayout(False)
        Me.TableLayoutPanelTrussInsertUpdateOptions.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.PictureBoxTrussType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanelConfiguration.ResumeLayout(False)
        Me.TableLayoutPanelConfiguration.PerformLayout()
        Me.PanelTrussModeB.ResumeLayout(False)
        Me.PanelTrussModeB.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanelConfigureAndAttach.ResumeLayout(False)
        Me.TableLayoutPanelConfigureAndAttach.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.GroupBoxFloorTrussBuilderSettings.ResumeLayout(False)
        Me.TableLayoutPanelFloorTrussSettings.ResumeLayout(False)
        Me.TableLayoutPanelFloorTrussSettings.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
