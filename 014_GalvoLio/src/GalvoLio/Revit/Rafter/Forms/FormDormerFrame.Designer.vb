Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        TableLayoutPanelMain = New TableLayoutPanel()
        GroupBoxFrameType = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        ButtonPurge = New Tallenex.Mui.Forms.MuiButton()
        LabelFamily = New Tallenex.Mui.Forms.MuiLabel()
        ComboBoxFrameType = New Tallenex.Gui.Forms.GuiComboBox()
        ComboBoxFrameFamily = New Tallenex.Gui.Forms.GuiComboBox()
        LabelType = New Tallenex.Mui.Forms.MuiLabel()
        ButtonLoad = New Tallenex.Mui.Forms.MuiButton()
        ButtonSaveAs = New Tallenex.Mui.Forms.MuiButton()
        TabControlMain = New TabControl()
        TabPagePosition = New Tallenex.Mui.Forms.MuiTabPage()
        GroupBoxFramePosition = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel11 = New TableLayoutPanel()
        TableLayoutPanelFramePitchRight = New TableLayoutPanel()
        LabelFramePitchRight = New Tallenex.Mui.Forms.MuiLabel()
        LabelFramePitchRightPitch = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxFramePitchTopRight = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxFramePitchBottomRight = New Tallenex.Gui.Forms.GuiTextBox()
        ButtonFramePickPitchTopRight = New Tallenex.Mui.Forms.MuiButton()
        ButtonFramePickPitchBottomRight = New Tallenex.Mui.Forms.MuiButton()
        TableLayoutPanelFramePitch = New TableLayoutPanel()
        LabelFramePitchTop = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxFramePitchTopLeft = New Tallenex.Gui.Forms.GuiTextBox()
        LabelFramePitchLeftPitch = New Tallenex.Mui.Forms.MuiLabel()
        LabelFramePitchLeft = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameOrientation = New Tallenex.Mui.Forms.MuiLabel()
        CheckBoxFrameOrientationByPickPitchTopLeft = New CheckBox()
        ButtonFramePickPitchTopLeft = New Tallenex.Mui.Forms.MuiButton()
        ButtonFramePickPitchBottomLeft = New Tallenex.Mui.Forms.MuiButton()
        CheckBoxFrameOrientationByPickPitchBottomLeft = New CheckBox()
        TextBoxFramePitchBottomLeft = New Tallenex.Gui.Forms.GuiTextBox()
        LabelFramePitchBottom = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel10 = New TableLayoutPanel()
        TextBoxFrameDepthView = New Tallenex.Gui.Forms.GuiTextBox()
        Panel1 = New Panel()
        TextBoxFramePositionByPickBeamYFix = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxFramePositionByPickBeamXFix = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxFrameLengthByPickBeamFix = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxFrameHeightByPickBeamFix = New Tallenex.Gui.Forms.GuiTextBox()
        LabelFrameJustification = New Tallenex.Mui.Forms.MuiLabel()
        ComboBoxFrameJustification = New Tallenex.Gui.Forms.GuiComboBox()
        LabelFrameDepthView = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel3 = New TableLayoutPanel()
        LabelGirderOffset = New Tallenex.Mui.Forms.MuiLabel()
        Panel10 = New Panel()
        TextBoxFrameHeightByPickBeam2 = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameHeightByPickBeam2 = New CheckBox()
        Panel9 = New Panel()
        TextBoxFrameLengthByPickBeam2 = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameLengthByPickBeam2 = New CheckBox()
        Panel4 = New Panel()
        TextBoxFrameOffset = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameOffsetManual = New CheckBox()
        Panel3 = New Panel()
        ComboBoxFrameLevel = New Tallenex.Gui.Forms.GuiComboBox()
        CheckBoxFrameLevelManual = New CheckBox()
        Panel8 = New Panel()
        TextBoxFrameHeightByPickBeam1 = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameHeightByPickBeam1 = New CheckBox()
        Panel2 = New Panel()
        ComboBoxFramePositionByPickBeamY = New Tallenex.Gui.Forms.GuiComboBox()
        ComboBoxFramePositionByPickBeamX = New Tallenex.Gui.Forms.GuiComboBox()
        Panel7 = New Panel()
        TextBoxFrameLengthByPickBeam1 = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameLengthByPickBeam1 = New CheckBox()
        ButtonFramePickBeamPosition2 = New Tallenex.Mui.Forms.MuiButton()
        Panel6 = New Panel()
        TextBoxFrameHeight = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameHeightManual = New CheckBox()
        ButtonFramePickBeamPosition1 = New Tallenex.Mui.Forms.MuiButton()
        Panel5 = New Panel()
        TextBoxFrameLength = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameLengthManual = New CheckBox()
        LabelFramePosition = New Tallenex.Mui.Forms.MuiLabel()
        LabelFramePositionFinalValue = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameHeight = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameLength = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameOffset = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameLevel = New Tallenex.Mui.Forms.MuiLabel()
        CheckBoxFramePositionManual = New Tallenex.Mui.Forms.MuiCheckBox()
        ComboBoxFrameLengthByPickBeamFix = New Tallenex.Gui.Forms.GuiComboBox()
        ComboBoxFrameHeightByPickBeamType = New Tallenex.Gui.Forms.GuiComboBox()
        CheckBoxFramePositionByPickBeam2 = New CheckBox()
        CheckBoxFrameLevelByPickBeam2 = New CheckBox()
        CheckBoxFrameOffsetByPickBeam2 = New CheckBox()
        CheckBoxFrameOffsetByPickBeam1 = New CheckBox()
        CheckBoxFrameLevelByPickBeam1 = New CheckBox()
        CheckBoxFramePositionByPickBeam1 = New CheckBox()
        LabelFrameOffsetFromStartPoint = New Tallenex.Mui.Forms.MuiLabel()
        Panel12 = New Panel()
        TextBoxFrameGirderOffset = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameGirderOffsetManual = New CheckBox()
        Panel13 = New Panel()
        TextBoxFrameGirderOffsetByPickBeam1 = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameGirderOffsetByPickBeam1 = New CheckBox()
        Panel14 = New Panel()
        TextBoxFrameGirderOffsetByPickBeam2 = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxFrameGirderOffsetByPickBeam2 = New CheckBox()
        TabPageOpening = New Tallenex.Mui.Forms.MuiTabPage()
        GroupBoxOpeningPosition = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel23 = New TableLayoutPanel()
        TableLayoutPanel37 = New TableLayoutPanel()
        TableLayoutPanelOpeningByPick = New TableLayoutPanel()
        LabelOpeningLevelByPick = New Label()
        LabelOpeningByPick = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel28 = New TableLayoutPanel()
        TextBoxOpeningHeadHeightByPick = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningHeadHeightByPick = New CheckBox()
        TableLayoutPanel29 = New TableLayoutPanel()
        TextBoxOpeningSillHeightByPick = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningSillHeightByPick = New CheckBox()
        TableLayoutPanel21 = New TableLayoutPanel()
        TextBoxOpeningDistFromStartByPick = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningDistFromStartByPick = New CheckBox()
        TableLayoutPanel30 = New TableLayoutPanel()
        TextBoxOpeningWidthByPick = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningWidthByPick = New CheckBox()
        TextBoxOpeningHeadHeightFix = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxOpeningSillHeightFix = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxOpeningDistFromStartFix = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxOpeningWidthFix = New Tallenex.Gui.Forms.GuiTextBox()
        TableLayoutPanelOpeningParams = New TableLayoutPanel()
        TableLayoutPanel13 = New TableLayoutPanel()
        TextBoxOpeningDistFromStart = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningDistFromStartManual = New CheckBox()
        LabelOpeningFrameLevel = New Tallenex.Mui.Forms.MuiLabel()
        LabelOpeningFinalValue = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel17 = New TableLayoutPanel()
        TextBoxOpeningSillHeight = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningSillHeightManual = New CheckBox()
        LabelOpeningSillHeight = New Tallenex.Mui.Forms.MuiLabel()
        LabelOpeningHeadHeight = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel7 = New TableLayoutPanel()
        TextBoxOpeningHeadHeight = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningHeadHeightManual = New CheckBox()
        LabelOpeningHeight = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxOpeningHeight = New Tallenex.Gui.Forms.GuiTextBox()
        LabelOpeningWidth = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel18 = New TableLayoutPanel()
        TextBoxOpeningWidth = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningWidthManual = New CheckBox()
        LabelOpeningDistFromStart = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanelOpeningFromLevel = New TableLayoutPanel()
        LabelOpeningFromLevel = New Tallenex.Mui.Forms.MuiLabel()
        LabelOpeningLevelFromLevel = New Label()
        TableLayoutPanel25 = New TableLayoutPanel()
        TextBoxOpeningHeadHeightFromLevel = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningHeadHeightFromLevel = New CheckBox()
        TableLayoutPanel26 = New TableLayoutPanel()
        TextBoxOpeningSillHeightFromLevel = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningSillHeightFromLevel = New CheckBox()
        TableLayoutPanel22 = New TableLayoutPanel()
        RadioButtonOpeningTypeNone = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonOpeningTypeWindow = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonOpeningTypeDoor = New Tallenex.Mui.Forms.MuiRadioButton()
        ButtonOpeningPick = New Tallenex.Mui.Forms.MuiButton()
        TabPageRidge = New Tallenex.Mui.Forms.MuiTabPage()
        GroupBoxRidgePosition = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel27 = New TableLayoutPanel()
        TableLayoutPanel9 = New TableLayoutPanel()
        LabelSetRidgeTop = New Tallenex.Mui.Forms.MuiLabel()
        LabelSetRidgeBottom = New Tallenex.Mui.Forms.MuiLabel()
        LabelSetRidge = New Tallenex.Mui.Forms.MuiLabel()
        CheckBoxSetRidgeTop = New Tallenex.Mui.Forms.MuiCheckBox()
        CheckBoxSetRidgeBottom = New Tallenex.Mui.Forms.MuiCheckBox()
        TextBoxSetRidgeTopDist = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxSetRidgeBottomDist = New Tallenex.Gui.Forms.GuiTextBox()
        ButtonFramePickSetRidgeTop = New Tallenex.Mui.Forms.MuiButton()
        ButtonFramePickSetRidgeBottom = New Tallenex.Mui.Forms.MuiButton()
        LabelSetRidgeDist = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel19 = New TableLayoutPanel()
        TextBoxTopRidgeCenterOffset = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTopRidgeB = New Tallenex.Gui.Forms.GuiTextBox()
        LabelTopRidgeB = New Tallenex.Mui.Forms.MuiLabel()
        LabelTopRidgeCenterOffset = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel31 = New TableLayoutPanel()
        LabelTopRafter = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxTopRafterH = New Tallenex.Gui.Forms.GuiTextBox()
        LabelTopRafterH = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxTopRafterB = New Tallenex.Gui.Forms.GuiTextBox()
        LabelTopRafterB = New Tallenex.Mui.Forms.MuiLabel()
        TabPageFramingConfiguration = New Tallenex.Mui.Forms.MuiTabPage()
        TableLayoutPanel5 = New TableLayoutPanel()
        GroupBoxFramingType = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanelFramingTypeImage = New TableLayoutPanel()
        TableLayoutPanel6 = New TableLayoutPanel()
        TextBoxFramingType = New Tallenex.Gui.Forms.GuiTextBox()
        LabelFramingType = New Tallenex.Mui.Forms.MuiLabel()
        PictureBoxFramingType = New PictureBox()
        ButtonFramingTypeLess = New Button()
        ButtonFramingTypeMore = New Button()
        GroupBoxFrameMembersConfiguration = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel12 = New TableLayoutPanel()
        LabelFrameMembersQuantity = New Tallenex.Mui.Forms.MuiLabel()
        LabelBottomPlate = New Tallenex.Mui.Forms.MuiLabel()
        LabelVerticalStudSpacing = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameDepth = New Tallenex.Mui.Forms.MuiLabel()
        LabelVerticalStud = New Tallenex.Mui.Forms.MuiLabel()
        LabelTopPlate = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxVerticalStudSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxVerticalStudWidth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTopPlateWidth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxBottomPlateWidth = New Tallenex.Gui.Forms.GuiTextBox()
        LabelFrameMembersWidth = New Tallenex.Mui.Forms.MuiLabel()
        LabelFrameMembersDepth = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxFrameDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxVerticalStudDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTopPlateDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxBottomPlateDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTopPlateQuantity = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxBottomPlateQuantity = New Tallenex.Gui.Forms.GuiTextBox()
        LabelVerticalStudQuantityAuto = New Tallenex.Mui.Forms.MuiLabel()
        GroupBoxFramingConfiguration = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanelFramingTypeParams = New TableLayoutPanel()
        CheckBoxExtendStudsToRafters = New Tallenex.Mui.Forms.MuiCheckBox()
        CheckBoxCutStudsForRafters = New Tallenex.Mui.Forms.MuiCheckBox()
        CheckBoxMirrorRafterConnections = New Tallenex.Mui.Forms.MuiCheckBox()
        GroupBoxFramingJustification = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel4 = New TableLayoutPanel()
        Panel11 = New Panel()
        CheckBoxRidgeStudExists = New Tallenex.Mui.Forms.MuiCheckBox()
        TableLayoutPanel34 = New TableLayoutPanel()
        RadioButtonJustJackStudsCenter = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonJustJackStudsVertical = New Tallenex.Mui.Forms.MuiRadioButton()
        TableLayoutPanel33 = New TableLayoutPanel()
        RadioButtonJustVerticalStudsCenter = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonJustVerticalStudsSide = New Tallenex.Mui.Forms.MuiRadioButton()
        TableLayoutPanel32 = New TableLayoutPanel()
        RadioButtonJustGableStudsCenter = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonJustGableStudsSide = New Tallenex.Mui.Forms.MuiRadioButton()
        LabelJustVerticalStuds = New Tallenex.Mui.Forms.MuiLabel()
        LabelJustGableStuds = New Tallenex.Mui.Forms.MuiLabel()
        LabelJustJackStuds = New Tallenex.Mui.Forms.MuiLabel()
        TabPageOpeningConfiguration = New Tallenex.Mui.Forms.MuiTabPage()
        GroupBoxOpeningConfiguration = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel14 = New TableLayoutPanel()
        GroupBoxLintelConfiguration = New Tallenex.Mui.Forms.MuiGroupBox()
        PictureBoxLintelPlateConfiguration = New PictureBox()
        MuiGroupBoxWrapper1 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        PictureBox1 = New PictureBox()
        TableLayoutPanel15 = New TableLayoutPanel()
        TextBoxSillPlateDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxSillPlateWidth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxLintelPlateQuantity = New Tallenex.Gui.Forms.GuiTextBox()
        LabelOpeningMembersQuantity = New Tallenex.Mui.Forms.MuiLabel()
        LabelSillPlate = New Tallenex.Mui.Forms.MuiLabel()
        LabelKingStud = New Tallenex.Mui.Forms.MuiLabel()
        LabelTrimmingStud = New Tallenex.Mui.Forms.MuiLabel()
        LabelJackStud = New Tallenex.Mui.Forms.MuiLabel()
        LabelLintelPlate = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxKingStudWidth = New Tallenex.Gui.Forms.GuiTextBox()
        LabelOpeningMembersWidth = New Tallenex.Mui.Forms.MuiLabel()
        LabelOpeningMembersDepth = New Tallenex.Mui.Forms.MuiLabel()
        LabelJackStudQuantityAuto = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxKingStudDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxKingStudQuantity = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTrimmingStudQuantity = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTrimmingStudDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxTrimmingStudWidth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxLintelPlateDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxJackStudDepth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxJackStudWidth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxLintelPlateWidth = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxSillPlateQuantity = New Tallenex.Gui.Forms.GuiTextBox()
        TableLayoutPanel16 = New TableLayoutPanel()
        ButtonLintelPlateConfigurationLess = New Button()
        ButtonLintelPlateConfigurationMore = New Button()
        TextBoxLintelPlateConfiguration = New Tallenex.Gui.Forms.GuiTextBox()
        CheckBoxOpeningAdvanced = New Tallenex.Mui.Forms.MuiCheckBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        GroupBox6 = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel8 = New TableLayoutPanel()
        MuiLabel8 = New Tallenex.Mui.Forms.MuiLabel()
        MuiButton2 = New Tallenex.Mui.Forms.MuiButton()
        MuiLabel9 = New Tallenex.Mui.Forms.MuiLabel()
        ToolTipMain = New ToolTip(components)
        ImageListFramingType = New ImageList(components)
        ImageListLintelConfig = New ImageList(components)
        TableLayoutPanelMain.SuspendLayout()
        GroupBoxFrameType.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        TabControlMain.SuspendLayout()
        TabPagePosition.SuspendLayout()
        GroupBoxFramePosition.SuspendLayout()
        TableLayoutPanel11.SuspendLayout()
        TableLayoutPanelFramePitchRight.SuspendLayout()
        TableLayoutPanelFramePitch.SuspendLayout()
        TableLayoutPanel10.SuspendLayout()
        Panel1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        Panel10.SuspendLayout()
        Panel9.SuspendLayout()
        Panel4.SuspendLayout()
        Panel3.SuspendLayout()
        Panel8.SuspendLayout()
        Panel2.SuspendLayout()
        Panel7.SuspendLayout()
        Panel6.SuspendLayout()
        Panel5.SuspendLayout()
        Panel12.SuspendLayout()
        Panel13.SuspendLayout()
        Panel14.SuspendLayout()
        TabPageOpening.SuspendLayout()
        GroupBoxOpeningPosition.SuspendLayout()
        TableLayoutPanel23.SuspendLayout()
        TableLayoutPanel37.SuspendLayout()
        TableLayoutPanelOpeningByPick.SuspendLayout()
        TableLayoutPanel28.SuspendLayout()
        TableLayoutPanel29.SuspendLayout()
        TableLayoutPanel21.SuspendLayout()
        TableLayoutPanel30.SuspendLayout()
        TableLayoutPanelOpeningParams.SuspendLayout()
        TableLayoutPanel13.SuspendLayout()
        TableLayoutPanel17.SuspendLayout()
        TableLayoutPanel7.SuspendLayout()
        TableLayoutPanel18.SuspendLayout()
        TableLayoutPanelOpeningFromLevel.SuspendLayout()
        TableLayoutPanel25.SuspendLayout()
        TableLayoutPanel26.SuspendLayout()
        TableLayoutPanel22.SuspendLayout()
        TabPageRidge.SuspendLayout()
        GroupBoxRidgePosition.SuspendLayout()
        TableLayoutPanel27.SuspendLayout()
        TableLayoutPanel9.SuspendLayout()
        TableLayoutPanel19.SuspendLayout()
        TableLayoutPanel31.SuspendLayout()
        TabPageFramingConfiguration.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        GroupBoxFramingType.SuspendLayout()
        TableLayoutPanelFramingTypeImage.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        CType(PictureBoxFramingType, ComponentModel.ISupportInitialize).BeginInit()
        GroupBoxFrameMembersConfiguration.SuspendLayout()
        TableLayoutPanel12.SuspendLayout()
        GroupBoxFramingConfiguration.SuspendLayout()
        TableLayoutPanelFramingTypeParams.SuspendLayout()
        GroupBoxFramingJustification.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        Panel11.SuspendLayout()
        TableLayoutPanel34.SuspendLayout()
        TableLayoutPanel33.SuspendLayout()
        TableLayoutPanel32.SuspendLayout()
        TabPageOpeningConfiguration.SuspendLayout()
        GroupBoxOpeningConfiguration.SuspendLayout()
        TableLayoutPanel14.SuspendLayout()
        GroupBoxLintelConfiguration.SuspendLayout()
        CType(PictureBoxLintelPlateConfiguration, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel15.SuspendLayout()
        TableLayoutPanel16.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel8.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanelMain
        ' 
        TableLayoutPanelMain.AutoSize = True
        TableLayoutPanelMain.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelMain.ColumnCount = 1
        TableLayoutPanelMain.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelMain.Controls.Add(GroupBoxFrameType, 0, 0)
        TableLayoutPanelMain.Controls.Add(TabControlMain, 0, 1)
        TableLayoutPanelMain.Controls.Add(TableLayoutPanel1, 0, 2)
        TableLayoutPanelMain.Location = New Point(12, 12)
        TableLayoutPanelMain.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        TableLayoutPanelMain.RowCount = 3
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.Size = New Size(544, 710)
        TableLayoutPanelMain.TabIndex = 58
        ' 
        ' GroupBoxFrameType
        ' 
        GroupBoxFrameType.AutoSize = True
        GroupBoxFrameType.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxFrameType.Controls.Add(TableLayoutPanel2)
        GroupBoxFrameType.Location = New Point(3, 3)
        GroupBoxFrameType.Name = "GroupBoxFrameType"
        GroupBoxFrameType.Padding = New Padding(3, 3, 3, 0)
        GroupBoxFrameType.Size = New Size(399, 112)
        GroupBoxFrameType.TabIndex = 46
        GroupBoxFrameType.TabStop = False
        GroupBoxFrameType.Text = "Frame type"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 4
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(ButtonPurge, 3, 2)
        TableLayoutPanel2.Controls.Add(LabelFamily, 0, 0)
        TableLayoutPanel2.Controls.Add(ComboBoxFrameType, 1, 1)
        TableLayoutPanel2.Controls.Add(ComboBoxFrameFamily, 1, 0)
        TableLayoutPanel2.Controls.Add(LabelType, 0, 1)
        TableLayoutPanel2.Controls.Add(ButtonLoad, 0, 2)
        TableLayoutPanel2.Controls.Add(ButtonSaveAs, 2, 2)
        TableLayoutPanel2.Location = New Point(6, 19)
        TableLayoutPanel2.Margin = New Padding(3, 3, 3, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(387, 80)
        TableLayoutPanel2.TabIndex = 12
        ' 
        ' ButtonPurge
        ' 
        ButtonPurge.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ButtonPurge.AutoSize = True
        ButtonPurge.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonPurge.Location = New Point(330, 57)
        ButtonPurge.MaximumSize = New Size(0, 20)
        ButtonPurge.Name = "ButtonPurge"
        ButtonPurge.Size = New Size(54, 20)
        ButtonPurge.TabIndex = 59
        ButtonPurge.Text = "Purge..."
        ButtonPurge.UseVisualStyleBackColor = True
        ' 
        ' LabelFamily
        ' 
        LabelFamily.Anchor = AnchorStyles.Left
        LabelFamily.AutoSize = True
        LabelFamily.Location = New Point(3, 7)
        LabelFamily.Name = "LabelFamily"
        LabelFamily.Size = New Size(36, 13)
        LabelFamily.TabIndex = 9
        LabelFamily.Text = "Family"
        ' 
        ' ComboBoxFrameType
        ' 
        ComboBoxFrameType.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxFrameType.BackColor = SystemColors.Window
        TableLayoutPanel2.SetColumnSpan(ComboBoxFrameType, 3)
        ComboBoxFrameType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxFrameType.FormattingEnabled = True
        ComboBoxFrameType.Location = New Point(45, 30)
        ComboBoxFrameType.Name = "ComboBoxFrameType"
        ComboBoxFrameType.Size = New Size(339, 21)
        ComboBoxFrameType.Sorted = True
        ComboBoxFrameType.TabIndex = 11
        ' 
        ' ComboBoxFrameFamily
        ' 
        ComboBoxFrameFamily.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ComboBoxFrameFamily.BackColor = SystemColors.Window
        TableLayoutPanel2.SetColumnSpan(ComboBoxFrameFamily, 3)
        ComboBoxFrameFamily.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxFrameFamily.FormattingEnabled = True
        ComboBoxFrameFamily.Location = New Point(45, 3)
        ComboBoxFrameFamily.Name = "ComboBoxFrameFamily"
        ComboBoxFrameFamily.Size = New Size(339, 21)
        ComboBoxFrameFamily.Sorted = True
        ComboBoxFrameFamily.TabIndex = 8
        ' 
        ' LabelType
        ' 
        LabelType.Anchor = AnchorStyles.Left
        LabelType.AutoSize = True
        LabelType.Location = New Point(3, 34)
        LabelType.Name = "LabelType"
        LabelType.Size = New Size(31, 13)
        LabelType.TabIndex = 10
        LabelType.Text = "Type"
        ' 
        ' ButtonLoad
        ' 
        ButtonLoad.AutoSize = True
        ButtonLoad.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.SetColumnSpan(ButtonLoad, 2)
        ButtonLoad.Location = New Point(3, 57)
        ButtonLoad.MaximumSize = New Size(0, 20)
        ButtonLoad.Name = "ButtonLoad"
        ButtonLoad.Size = New Size(151, 20)
        ButtonLoad.TabIndex = 12
        ButtonLoad.Text = "Load configuration from type"
        ButtonLoad.UseVisualStyleBackColor = True
        ' 
        ' ButtonSaveAs
        ' 
        ButtonSaveAs.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ButtonSaveAs.AutoSize = True
        ButtonSaveAs.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonSaveAs.Location = New Point(160, 57)
        ButtonSaveAs.MaximumSize = New Size(0, 20)
        ButtonSaveAs.Name = "ButtonSaveAs"
        ButtonSaveAs.Size = New Size(164, 20)
        ButtonSaveAs.TabIndex = 13
        ButtonSaveAs.Text = "Save as default configuration..."
        ButtonSaveAs.UseVisualStyleBackColor = True
        ' 
        ' TabControlMain
        ' 
        TabControlMain.Controls.Add(TabPagePosition)
        TabControlMain.Controls.Add(TabPageOpening)
        TabControlMain.Controls.Add(TabPageRidge)
        TabControlMain.Controls.Add(TabPageFramingConfiguration)
        TabControlMain.Controls.Add(TabPageOpeningConfiguration)
        TabControlMain.Location = New Point(3, 121)
        TabControlMain.Name = "TabControlMain"
        TabControlMain.SelectedIndex = 0
        TabControlMain.Size = New Size(538, 551)
        TabControlMain.TabIndex = 59
        ' 
        ' TabPagePosition
        ' 
        TabPagePosition.Controls.Add(GroupBoxFramePosition)
        TabPagePosition.Location = New Point(4, 22)
        TabPagePosition.Name = "TabPagePosition"
        TabPagePosition.Padding = New Padding(3)
        TabPagePosition.Size = New Size(530, 525)
        TabPagePosition.TabIndex = 0
        TabPagePosition.Text = "Frame position"
        TabPagePosition.UseVisualStyleBackColor = True
        ' 
        ' GroupBoxFramePosition
        ' 
        GroupBoxFramePosition.AutoSize = True
        GroupBoxFramePosition.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxFramePosition.Controls.Add(TableLayoutPanel11)
        GroupBoxFramePosition.Location = New Point(6, 6)
        GroupBoxFramePosition.Name = "GroupBoxFramePosition"
        GroupBoxFramePosition.Padding = New Padding(3, 3, 3, 0)
        GroupBoxFramePosition.Size = New Size(517, 403)
        GroupBoxFramePosition.TabIndex = 59
        GroupBoxFramePosition.TabStop = False
        GroupBoxFramePosition.Text = "Frame position and dimensions"
        ' 
        ' TableLayoutPanel11
        ' 
        TableLayoutPanel11.AutoSize = True
        TableLayoutPanel11.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel11.ColumnCount = 2
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.Controls.Add(TableLayoutPanelFramePitchRight, 1, 0)
        TableLayoutPanel11.Controls.Add(TableLayoutPanelFramePitch, 0, 0)
        TableLayoutPanel11.Controls.Add(TableLayoutPanel10, 0, 2)
        TableLayoutPanel11.Controls.Add(TableLayoutPanel3, 0, 1)
        TableLayoutPanel11.Location = New Point(6, 19)
        TableLayoutPanel11.Margin = New Padding(3, 3, 3, 0)
        TableLayoutPanel11.Name = "TableLayoutPanel11"
        TableLayoutPanel11.RowCount = 3
        TableLayoutPanel11.RowStyles.Add(New RowStyle())
        TableLayoutPanel11.RowStyles.Add(New RowStyle())
        TableLayoutPanel11.RowStyles.Add(New RowStyle())
        TableLayoutPanel11.Size = New Size(505, 371)
        TableLayoutPanel11.TabIndex = 59
        ' 
        ' TableLayoutPanelFramePitchRight
        ' 
        TableLayoutPanelFramePitchRight.AutoSize = True
        TableLayoutPanelFramePitchRight.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelFramePitchRight.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanelFramePitchRight.ColumnCount = 2
        TableLayoutPanelFramePitchRight.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelFramePitchRight.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelFramePitchRight.Controls.Add(LabelFramePitchRight, 0, 0)
        TableLayoutPanelFramePitchRight.Controls.Add(LabelFramePitchRightPitch, 0, 1)
        TableLayoutPanelFramePitchRight.Controls.Add(TextBoxFramePitchTopRight, 0, 2)
        TableLayoutPanelFramePitchRight.Controls.Add(TextBoxFramePitchBottomRight, 0, 3)
        TableLayoutPanelFramePitchRight.Controls.Add(ButtonFramePickPitchTopRight, 1, 2)
        TableLayoutPanelFramePitchRight.Controls.Add(ButtonFramePickPitchBottomRight, 1, 3)
        TableLayoutPanelFramePitchRight.Location = New Point(220, 3)
        TableLayoutPanelFramePitchRight.Margin = New Padding(0, 3, 3, 3)
        TableLayoutPanelFramePitchRight.Name = "TableLayoutPanelFramePitchRight"
        TableLayoutPanelFramePitchRight.RowCount = 4
        TableLayoutPanelFramePitchRight.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitchRight.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitchRight.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitchRight.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitchRight.Size = New Size(104, 83)
        TableLayoutPanelFramePitchRight.TabIndex = 59
        ' 
        ' LabelFramePitchRight
        ' 
        LabelFramePitchRight.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        LabelFramePitchRight.AutoSize = True
        TableLayoutPanelFramePitchRight.SetColumnSpan(LabelFramePitchRight, 2)
        LabelFramePitchRight.Location = New Point(4, 1)
        LabelFramePitchRight.Name = "LabelFramePitchRight"
        LabelFramePitchRight.Size = New Size(96, 13)
        LabelFramePitchRight.TabIndex = 1
        LabelFramePitchRight.Text = "End/Right"
        LabelFramePitchRight.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelFramePitchRightPitch
        ' 
        LabelFramePitchRightPitch.Anchor = AnchorStyles.None
        LabelFramePitchRightPitch.AutoSize = True
        LabelFramePitchRightPitch.Location = New Point(9, 15)
        LabelFramePitchRightPitch.Name = "LabelFramePitchRightPitch"
        LabelFramePitchRightPitch.Size = New Size(31, 13)
        LabelFramePitchRightPitch.TabIndex = 67
        LabelFramePitchRightPitch.Text = "Pitch"
        ' 
        ' TextBoxFramePitchTopRight
        ' 
        TextBoxFramePitchTopRight.Anchor = AnchorStyles.None
        TextBoxFramePitchTopRight.BackColor = SystemColors.Window
        TextBoxFramePitchTopRight.GuiHardMetricMax = 89.0R
        TextBoxFramePitchTopRight.GuiHardMetricMin = 0R
        TextBoxFramePitchTopRight.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        TextBoxFramePitchTopRight.GuiValue = 0.2154608961587R
        TextBoxFramePitchTopRight.Location = New Point(4, 32)
        TextBoxFramePitchTopRight.Name = "TextBoxFramePitchTopRight"
        TextBoxFramePitchTopRight.Size = New Size(42, 20)
        TextBoxFramePitchTopRight.TabIndex = 7
        TextBoxFramePitchTopRight.Text = "12,345"
        TextBoxFramePitchTopRight.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxFramePitchBottomRight
        ' 
        TextBoxFramePitchBottomRight.Anchor = AnchorStyles.None
        TextBoxFramePitchBottomRight.BackColor = SystemColors.Window
        TextBoxFramePitchBottomRight.GuiHardMetricMax = 89.0R
        TextBoxFramePitchBottomRight.GuiHardMetricMin = 0R
        TextBoxFramePitchBottomRight.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        TextBoxFramePitchBottomRight.GuiValue = 0.2154608961587R
        TextBoxFramePitchBottomRight.Location = New Point(4, 59)
        TextBoxFramePitchBottomRight.Name = "TextBoxFramePitchBottomRight"
        TextBoxFramePitchBottomRight.Size = New Size(42, 20)
        TextBoxFramePitchBottomRight.TabIndex = 9
        TextBoxFramePitchBottomRight.Text = "12,345"
        TextBoxFramePitchBottomRight.TextAlign = HorizontalAlignment.Right
        ' 
        ' ButtonFramePickPitchTopRight
        ' 
        ButtonFramePickPitchTopRight.Anchor = AnchorStyles.Left
        ButtonFramePickPitchTopRight.AutoSize = True
        ButtonFramePickPitchTopRight.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonFramePickPitchTopRight.Location = New Point(53, 32)
        ButtonFramePickPitchTopRight.MaximumSize = New Size(0, 20)
        ButtonFramePickPitchTopRight.MuiName = "ButtonPick"
        ButtonFramePickPitchTopRight.Name = "ButtonFramePickPitchTopRight"
        ButtonFramePickPitchTopRight.Size = New Size(47, 20)
        ButtonFramePickPitchTopRight.TabIndex = 68
        ButtonFramePickPitchTopRight.Text = "Pick..."
        ButtonFramePickPitchTopRight.UseVisualStyleBackColor = True
        ' 
        ' ButtonFramePickPitchBottomRight
        ' 
        ButtonFramePickPitchBottomRight.Anchor = AnchorStyles.Left
        ButtonFramePickPitchBottomRight.AutoSize = True
        ButtonFramePickPitchBottomRight.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonFramePickPitchBottomRight.Location = New Point(53, 59)
        ButtonFramePickPitchBottomRight.MaximumSize = New Size(0, 20)
        ButtonFramePickPitchBottomRight.MuiName = "ButtonPick"
        ButtonFramePickPitchBottomRight.Name = "ButtonFramePickPitchBottomRight"
        ButtonFramePickPitchBottomRight.Size = New Size(47, 20)
        ButtonFramePickPitchBottomRight.TabIndex = 69
        ButtonFramePickPitchBottomRight.Text = "Pick..."
        ButtonFramePickPitchBottomRight.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanelFramePitch
        ' 
        TableLayoutPanelFramePitch.AutoSize = True
        TableLayoutPanelFramePitch.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelFramePitch.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanelFramePitch.ColumnCount = 5
        TableLayoutPanelFramePitch.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelFramePitch.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 0F))
        TableLayoutPanelFramePitch.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelFramePitch.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelFramePitch.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelFramePitch.Controls.Add(LabelFramePitchTop, 0, 2)
        TableLayoutPanelFramePitch.Controls.Add(TextBoxFramePitchTopLeft, 2, 2)
        TableLayoutPanelFramePitch.Controls.Add(LabelFramePitchLeftPitch, 2, 1)
        TableLayoutPanelFramePitch.Controls.Add(LabelFramePitchLeft, 2, 0)
        TableLayoutPanelFramePitch.Controls.Add(LabelFrameOrientation, 3, 1)
        TableLayoutPanelFramePitch.Controls.Add(CheckBoxFrameOrientationByPickPitchTopLeft, 3, 2)
        TableLayoutPanelFramePitch.Controls.Add(ButtonFramePickPitchTopLeft, 4, 2)
        TableLayoutPanelFramePitch.Controls.Add(ButtonFramePickPitchBottomLeft, 4, 3)
        TableLayoutPanelFramePitch.Controls.Add(CheckBoxFrameOrientationByPickPitchBottomLeft, 3, 3)
        TableLayoutPanelFramePitch.Controls.Add(TextBoxFramePitchBottomLeft, 2, 3)
        TableLayoutPanelFramePitch.Controls.Add(LabelFramePitchBottom, 0, 3)
        TableLayoutPanelFramePitch.Location = New Point(3, 3)
        TableLayoutPanelFramePitch.Margin = New Padding(3, 3, 0, 3)
        TableLayoutPanelFramePitch.Name = "TableLayoutPanelFramePitch"
        TableLayoutPanelFramePitch.RowCount = 4
        TableLayoutPanelFramePitch.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitch.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitch.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitch.RowStyles.Add(New RowStyle())
        TableLayoutPanelFramePitch.Size = New Size(217, 83)
        TableLayoutPanelFramePitch.TabIndex = 2
        ' 
        ' LabelFramePitchTop
        ' 
        LabelFramePitchTop.Anchor = AnchorStyles.Left
        LabelFramePitchTop.AutoSize = True
        LabelFramePitchTop.Location = New Point(4, 35)
        LabelFramePitchTop.Name = "LabelFramePitchTop"
        LabelFramePitchTop.Size = New Size(26, 13)
        LabelFramePitchTop.TabIndex = 66
        LabelFramePitchTop.Text = "Top"
        ' 
        ' TextBoxFramePitchTopLeft
        ' 
        TextBoxFramePitchTopLeft.Anchor = AnchorStyles.None
        TextBoxFramePitchTopLeft.BackColor = SystemColors.Window
        TextBoxFramePitchTopLeft.GuiHardMetricMax = 89.0R
        TextBoxFramePitchTopLeft.GuiHardMetricMin = 0R
        TextBoxFramePitchTopLeft.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        TextBoxFramePitchTopLeft.GuiValue = 0.2154608961587R
        TextBoxFramePitchTopLeft.Location = New Point(52, 32)
        TextBoxFramePitchTopLeft.Name = "TextBoxFramePitchTopLeft"
        TextBoxFramePitchTopLeft.Size = New Size(42, 20)
        TextBoxFramePitchTopLeft.TabIndex = 6
        TextBoxFramePitchTopLeft.Text = "12,345"
        TextBoxFramePitchTopLeft.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabelFramePitchLeftPitch
        ' 
        LabelFramePitchLeftPitch.Anchor = AnchorStyles.None
        LabelFramePitchLeftPitch.AutoSize = True
        LabelFramePitchLeftPitch.Location = New Point(57, 15)
        LabelFramePitchLeftPitch.Name = "LabelFramePitchLeftPitch"
        LabelFramePitchLeftPitch.Size = New Size(31, 13)
        LabelFramePitchLeftPitch.TabIndex = 2
        LabelFramePitchLeftPitch.Text = "Pitch"
        ' 
        ' LabelFramePitchLeft
        ' 
        LabelFramePitchLeft.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        LabelFramePitchLeft.AutoSize = True
        TableLayoutPanelFramePitch.SetColumnSpan(LabelFramePitchLeft, 3)
        LabelFramePitchLeft.Location = New Point(52, 1)
        LabelFramePitchLeft.Name = "LabelFramePitchLeft"
        LabelFramePitchLeft.Size = New Size(161, 13)
        LabelFramePitchLeft.TabIndex = 0
        LabelFramePitchLeft.Text = "Start/Left"
        LabelFramePitchLeft.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelFrameOrientation
        ' 
        LabelFrameOrientation.Anchor = AnchorStyles.None
        LabelFrameOrientation.AutoSize = True
        LabelFrameOrientation.Location = New Point(101, 15)
        LabelFrameOrientation.Name = "LabelFrameOrientation"
        LabelFrameOrientation.Size = New Size(58, 13)
        LabelFrameOrientation.TabIndex = 60
        LabelFrameOrientation.Text = "Orientation"
        ' 
        ' CheckBoxFrameOrientationByPickPitchTopLeft
        ' 
        CheckBoxFrameOrientationByPickPitchTopLeft.Anchor = AnchorStyles.None
        CheckBoxFrameOrientationByPickPitchTopLeft.AutoSize = True
        CheckBoxFrameOrientationByPickPitchTopLeft.Location = New Point(122, 35)
        CheckBoxFrameOrientationByPickPitchTopLeft.Name = "CheckBoxFrameOrientationByPickPitchTopLeft"
        CheckBoxFrameOrientationByPickPitchTopLeft.Size = New Size(15, 14)
        CheckBoxFrameOrientationByPickPitchTopLeft.TabIndex = 60
        CheckBoxFrameOrientationByPickPitchTopLeft.UseVisualStyleBackColor = True
        ' 
        ' ButtonFramePickPitchTopLeft
        ' 
        ButtonFramePickPitchTopLeft.Anchor = AnchorStyles.None
        ButtonFramePickPitchTopLeft.AutoSize = True
        ButtonFramePickPitchTopLeft.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonFramePickPitchTopLeft.Location = New Point(166, 32)
        ButtonFramePickPitchTopLeft.MaximumSize = New Size(0, 20)
        ButtonFramePickPitchTopLeft.MuiName = "ButtonPick"
        ButtonFramePickPitchTopLeft.Name = "ButtonFramePickPitchTopLeft"
        ButtonFramePickPitchTopLeft.Size = New Size(47, 20)
        ButtonFramePickPitchTopLeft.TabIndex = 59
        ButtonFramePickPitchTopLeft.Text = "Pick..."
        ButtonFramePickPitchTopLeft.UseVisualStyleBackColor = True
        ' 
        ' ButtonFramePickPitchBottomLeft
        ' 
        ButtonFramePickPitchBottomLeft.Anchor = AnchorStyles.Left
        ButtonFramePickPitchBottomLeft.AutoSize = True
        ButtonFramePickPitchBottomLeft.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonFramePickPitchBottomLeft.Location = New Point(166, 59)
        ButtonFramePickPitchBottomLeft.MaximumSize = New Size(0, 20)
        ButtonFramePickPitchBottomLeft.MuiName = "ButtonPick"
        ButtonFramePickPitchBottomLeft.Name = "ButtonFramePickPitchBottomLeft"
        ButtonFramePickPitchBottomLeft.Size = New Size(47, 20)
        ButtonFramePickPitchBottomLeft.TabIndex = 60
        ButtonFramePickPitchBottomLeft.Text = "Pick..."
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
End Namespace
