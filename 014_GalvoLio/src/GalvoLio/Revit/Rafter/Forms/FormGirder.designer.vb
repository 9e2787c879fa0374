Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormGirder
    Inherits Tallenex.Mui.Forms.MuiForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FormGirder))
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        ImageListMeasures = New ImageList(components)
        LabelH = New Tallenex.Mui.Forms.MuiLabel()
        LabelB = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxH = New TextBox()
        TextBoxB = New TextBox()
        LabelVerticalDistance = New Tallenex.Mui.Forms.MuiLabel()
        RadioButtonDistanceVertRidge = New Tallenex.Mui.Forms.MuiRadioButton()
        TextBoxDistanceVertRidge = New TextBox()
        TextBoxDistanceVertLevel = New TextBox()
        RadioButtonDistanceVertLevel = New Tallenex.Mui.Forms.MuiRadioButton()
        ComboBoxLevels = New ComboBox()
        LabelRidgeElevation = New Tallenex.Mui.Forms.MuiLabel()
        LabelHorizontalDistance = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxDistanceHorRidge = New TextBox()
        RadioButtonDistanceHorRidge = New Tallenex.Mui.Forms.MuiRadioButton()
        TextBoxDistanceHorWallOrBeam = New TextBox()
        RadioButtonDistanceHorWallOrBeam = New Tallenex.Mui.Forms.MuiRadioButton()
        LabelCalculatedLimits = New Tallenex.Mui.Forms.MuiLabel()
        GroupBoxRafterBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel6 = New TableLayoutPanel()
        LabelRafterSeatCut = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxRafterSeatCut = New TextBox()
        LabelRafterB = New Tallenex.Mui.Forms.MuiLabel()
        PictureBoxLockHCut = New PictureBox()
        LabelRafterHCut = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxRafterB = New TextBox()
        TextBoxRafterHCut = New TextBox()
        TextBoxRafterH = New TextBox()
        LabelRafterH = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxRafterSlope = New TextBox()
        LabelRafterSlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        RadioButtonRafterModify = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonRafterReadOnly = New Tallenex.Mui.Forms.MuiRadioButton()
        MuiGroupBoxWrapper2 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        GroupBoxLeftBeam = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel7 = New TableLayoutPanel()
        LabelLeftBeamSeatCut = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxLeftBeamSeatCut = New TextBox()
        TextBoxLeftBeamB = New TextBox()
        LabelLeftBeamB = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxLeftBeamH = New TextBox()
        LabelLeftBeamCalcHCut = New Tallenex.Mui.Forms.MuiLabel()
        LabelLeftBeamH = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxLeftBeamHCut = New TextBox()
        TextBoxLeftBeamSlope = New TextBox()
        LabelLeftBeamSlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        GroupBoxGirderLeftEnd = New Tallenex.Mui.Forms.MuiGroupBox()
        RadioEndLeftConnected = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioEndLeftNotConnected = New Tallenex.Mui.Forms.MuiRadioButton()
        MuiGroupBoxWrapper4 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        RadioButtonLeftBeamModify = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonLeftBeamReadOnly = New Tallenex.Mui.Forms.MuiRadioButton()
        MuiGroupBoxWrapper3 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        GroupBoxRightBeam = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel8 = New TableLayoutPanel()
        LabelRightBeamSeatCut = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxRightBeamSeatCut = New TextBox()
        TextBoxRightBeamB = New TextBox()
        LabelRightBeamB = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxRightBeamH = New TextBox()
        LabelRightBeamCalcHCut = New Tallenex.Mui.Forms.MuiLabel()
        LabelRightBeamH = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxRightBeamHCut = New TextBox()
        TextBoxRightBeamSlope = New TextBox()
        LabelRightBeamSlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        GroupBoxGirderRightEnd = New Tallenex.Mui.Forms.MuiGroupBox()
        RadioEndRightConnected = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioEndRightNotConnected = New Tallenex.Mui.Forms.MuiRadioButton()
        MuiGroupBoxWrapper5 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        RadioButtonRightBeamModify = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonRightBeamReadOnly = New Tallenex.Mui.Forms.MuiRadioButton()
        MuiGroupBoxWrapper8 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        GroupBoxGirderDimensions = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        PictureBoxLockH = New PictureBox()
        PictureBoxLockB = New PictureBox()
        MuiLabel1 = New Tallenex.Mui.Forms.MuiLabel()
        ComboBoxBeamType = New ComboBox()
        MuiGroupBoxWrapper1 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        GroupBoxGirderPosition = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel3 = New TableLayoutPanel()
        TableLayoutPanel4 = New TableLayoutPanel()
        PictureBoxLockPosition = New PictureBox()
        TableLayoutPanel5 = New TableLayoutPanel()
        ButtonPickWallOrBeam = New Tallenex.Mui.Forms.MuiButton()
        LabelWallOrBeamWidth = New Tallenex.Mui.Forms.MuiLabel()
        MuiGroupBoxWrapper7 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        ButtonPickSourceGirder = New Tallenex.Mui.Forms.MuiButton()
        GroupBoxSourceGirder = New Tallenex.Mui.Forms.MuiGroupBox()
        LabelSourceGirderDimensions = New Tallenex.Mui.Forms.MuiLabel()
        LabelSourceGirderSelected = New Tallenex.Mui.Forms.MuiLabel()
        MuiGroupBoxWrapper6 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        TableLayoutPanel9 = New TableLayoutPanel()
        TableLayoutPanel11 = New TableLayoutPanel()
        TableLayoutPanel10 = New TableLayoutPanel()
        Panel1 = New Panel()
        PictureBoxMeasure = New PictureBox()
        TableLayoutPanel13 = New TableLayoutPanel()
        GroupBoxGirderPlacement = New Tallenex.Mui.Forms.MuiGroupBox()
        RadioButtonRotateBySlope = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonTopCutBySlope = New Tallenex.Mui.Forms.MuiRadioButton()
        RadioButtonCutByHCut = New Tallenex.Mui.Forms.MuiRadioButton()
        MuiGroupBoxWrapper9 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        TableLayoutPanel12 = New TableLayoutPanel()
        TableLayoutPanel1.SuspendLayout()
        GroupBoxRafterBeams.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        CType(PictureBoxLockHCut, ComponentModel.ISupportInitialize).BeginInit()
        GroupBoxLeftBeam.SuspendLayout()
        TableLayoutPanel7.SuspendLayout()
        GroupBoxGirderLeftEnd.SuspendLayout()
        GroupBoxRightBeam.SuspendLayout()
        TableLayoutPanel8.SuspendLayout()
        GroupBoxGirderRightEnd.SuspendLayout()
        GroupBoxGirderDimensions.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        CType(PictureBoxLockH, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBoxLockB, ComponentModel.ISupportInitialize).BeginInit()
        GroupBoxGirderPosition.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        CType(PictureBoxLockPosition, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel5.SuspendLayout()
        GroupBoxSourceGirder.SuspendLayout()
        TableLayoutPanel9.SuspendLayout()
        TableLayoutPanel11.SuspendLayout()
        TableLayoutPanel10.SuspendLayout()
        Panel1.SuspendLayout()
        CType(PictureBoxMeasure, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel13.SuspendLayout()
        GroupBoxGirderPlacement.SuspendLayout()
        TableLayoutPanel12.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(ButtonOK, 0, 0)
        TableLayoutPanel1.Controls.Add(ButtonCancel, 1, 0)
        TableLayoutPanel1.Location = New Point(299, 266)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(152, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' ButtonOK
        ' 
        ButtonOK.Anchor = AnchorStyles.None
        ButtonOK.AutoSize = True
        ButtonOK.Location = New Point(3, 3)
        ButtonOK.Name = "ButtonOK"
        ButtonOK.Padding = New Padding(10, 0, 10, 0)
        ButtonOK.Size = New Size(70, 23)
        ButtonOK.TabIndex = 0
        ButtonOK.Text = "OK"
        ' 
        ' ButtonCancel
        ' 
        ButtonCancel.Anchor = AnchorStyles.None
        ButtonCancel.AutoSize = True
        ButtonCancel.DialogResult = DialogResult.Cancel
        ButtonCancel.Location = New Point(79, 3)
        ButtonCancel.Name = "ButtonCancel"
        ButtonCancel.Padding = New Padding(10, 0, 10, 0)
        ButtonCancel.Size = New Size(70, 23)
        ButtonCancel.TabIndex = 1
        ButtonCancel.Text = "Cancel"
        ' 
        ' ImageListMeasures
        ' 
        ImageListMeasures.ImageStream = CType(resources.GetObject("ImageListMeasures.ImageStream"), ImageListStreamer)
        ImageListMeasures.TransparentColor = Color.Transparent
        ImageListMeasures.Images.SetKeyName(0, "girder-mesure-vert-ridge.png")
        ImageListMeasures.Images.SetKeyName(1, "girder-mesure-vert-level.png")
        ImageListMeasures.Images.SetKeyName(2, "girder-mesure-hor-ridge.png")
        ImageListMeasures.Images.SetKeyName(3, "girder-mesure-hor-wall.png")
        ' 
        ' LabelH
        ' 
        LabelH.Anchor = AnchorStyles.Right
        LabelH.AutoSize = True
        LabelH.Location = New Point(3, 59)
        LabelH.Name = "LabelH"
        LabelH.Size = New Size(63, 13)
        LabelH.TabIndex = 43
        LabelH.Text = "Depth (h, d)"
        ' 
        ' LabelB
        ' 
        LabelB.Anchor = AnchorStyles.Right
        LabelB.AutoSize = True
        LabelB.Location = New Point(53, 33)
        LabelB.Name = "LabelB"
        LabelB.Size = New Size(13, 13)
        LabelB.TabIndex = 42
        LabelB.Text = "b"
        ' 
        ' TextBoxH
        ' 
        TextBoxH.Anchor = AnchorStyles.Left
        TextBoxH.Enabled = False
        TextBoxH.Location = New Point(72, 56)
        TextBoxH.Name = "TextBoxH"
        TextBoxH.ReadOnly = True
        TextBoxH.Size = New Size(43, 20)
        TextBoxH.TabIndex = 41
        TextBoxH.Text = "300,00"
        ' 
        ' TextBoxB
        ' 
        TextBoxB.Anchor = AnchorStyles.Left
        TextBoxB.Enabled = False
        TextBoxB.Location = New Point(72, 30)
        TextBoxB.Name = "TextBoxB"
        TextBoxB.ReadOnly = True
        TextBoxB.Size = New Size(43, 20)
        TextBoxB.TabIndex = 40
        TextBoxB.Text = "100,00"
        ' 
        ' LabelVerticalDistance
        ' 
        LabelVerticalDistance.Anchor = AnchorStyles.Left
        LabelVerticalDistance.AutoSize = True
        TableLayoutPanel3.SetColumnSpan(LabelVerticalDistance, 3)
        LabelVerticalDistance.Location = New Point(3, 0)
        LabelVerticalDistance.Margin = New Padding(3, 0, 3, 2)
        LabelVerticalDistance.Name = "LabelVerticalDistance"
        LabelVerticalDistance.Size = New Size(111, 13)
        LabelVerticalDistance.TabIndex = 45
        LabelVerticalDistance.Text = "Vertical distance from:"
        ' 
        ' RadioButtonDistanceVertRidge
        ' 
        RadioButtonDistanceVertRidge.Anchor = AnchorStyles.Left
        RadioButtonDistanceVertRidge.AutoSize = True
        RadioButtonDistanceVertRidge.Checked = True
        RadioButtonDistanceVertRidge.Location = New Point(3, 22)
        RadioButtonDistanceVertRidge.Name = "RadioButtonDistanceVertRidge"
        RadioButtonDistanceVertRidge.Size = New Size(48, 17)
        RadioButtonDistanceVertRidge.TabIndex = 46
        RadioButtonDistanceVertRidge.TabStop = True
        RadioButtonDistanceVertRidge.Text = "ridge"
        RadioButtonDistanceVertRidge.UseVisualStyleBackColor = True
        ' 
        ' TextBoxDistanceVertRidge
        ' 
        TextBoxDistanceVertRidge.Anchor = AnchorStyles.Left
        TextBoxDistanceVertRidge.Location = New Point(57, 21)
        TextBoxDistanceVertRidge.Name = "TextBoxDistanceVertRidge"
        TextBoxDistanceVertRidge.Size = New Size(54, 20)
        TextBoxDistanceVertRidge.TabIndex = 47
        TextBoxDistanceVertRidge.Text = "1000,00"
        ' 
        ' TextBoxDistanceVertLevel
        ' 
        TextBoxDistanceVertLevel.Anchor = AnchorStyles.Left
        TextBoxDistanceVertLevel.Location = New Point(57, 50)
        TextBoxDistanceVertLevel.Name = "TextBoxDistanceVertLevel"
        TextBoxDistanceVertLevel.Size = New Size(54, 20)
        TextBoxDistanceVertLevel.TabIndex = 49
        TextBoxDistanceVertLevel.Text = "0000,00"
        ' 
        ' RadioButtonDistanceVertLevel
        ' 
        RadioButtonDistanceVertLevel.Anchor = AnchorStyles.Left
        RadioButtonDistanceVertLevel.AutoSize = True
        RadioButtonDistanceVertLevel.Location = New Point(3, 52)
        RadioButtonDistanceVertLevel.Name = "RadioButtonDistanceVertLevel"
        RadioButtonDistanceVertLevel.Size = New Size(47, 17)
        RadioButtonDistanceVertLevel.TabIndex = 48
        RadioButtonDistanceVertLevel.Text = "level"
        RadioButtonDistanceVertLevel.UseVisualStyleBackColor = True
        ' 
        ' ComboBoxLevels
        ' 
        ComboBoxLevels.Anchor = AnchorStyles.Left
        ComboBoxLevels.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxLevels.FormattingEnabled = True
        ComboBoxLevels.Location = New Point(117, 50)
        ComboBoxLevels.Name = "ComboBoxLevels"
        ComboBoxLevels.Size = New Size(186, 21)
        ComboBoxLevels.TabIndex = 50
        ' 
        ' LabelRidgeElevation
        ' 
        LabelRidgeElevation.Anchor = AnchorStyles.Left
        LabelRidgeElevation.AutoSize = True
        LabelRidgeElevation.Location = New Point(20, 6)
        LabelRidgeElevation.Name = "LabelRidgeElevation"
        LabelRidgeElevation.Size = New Size(107, 13)
        LabelRidgeElevation.TabIndex = 51
        LabelRidgeElevation.Text = "(Ridge elevation: {0})"
        ' 
        ' LabelHorizontalDistance
        ' 
        LabelHorizontalDistance.Anchor = AnchorStyles.Left
        LabelHorizontalDistance.AutoSize = True
        TableLayoutPanel3.SetColumnSpan(LabelHorizontalDistance, 3)
        LabelHorizontalDistance.Location = New Point(3, 74)
        LabelHorizontalDistance.Margin = New Padding(3, 0, 3, 2)
        LabelHorizontalDistance.Name = "LabelHorizontalDistance"
        LabelHorizontalDistance.Padding = New Padding(0, 5, 0, 0)
        LabelHorizontalDistance.Size = New Size(123, 18)
        LabelHorizontalDistance.TabIndex = 52
        LabelHorizontalDistance.Text = "Horizontal distance from:"
        ' 
        ' TextBoxDistanceHorRidge
        ' 
        TextBoxDistanceHorRidge.Anchor = AnchorStyles.Left
        TextBoxDistanceHorRidge.Location = New Point(57, 97)
        TextBoxDistanceHorRidge.Name = "TextBoxDistanceHorRidge"
        TextBoxDistanceHorRidge.Size = New Size(54, 20)
        TextBoxDistanceHorRidge.TabIndex = 54
        TextBoxDistanceHorRidge.Text = "1000,00"
        ' 
        ' RadioButtonDistanceHorRidge
        ' 
        RadioButtonDistanceHorRidge.Anchor = AnchorStyles.Left
        RadioButtonDistanceHorRidge.AutoSize = True
        RadioButtonDistanceHorRidge.Location = New Point(3, 98)
        RadioButtonDistanceHorRidge.Name = "RadioButtonDistanceHorRidge"
        RadioButtonDistanceHorRidge.Size = New Size(48, 17)
        RadioButtonDistanceHorRidge.TabIndex = 53
        RadioButtonDistanceHorRidge.Text = "ridge"
        RadioButtonDistanceHorRidge.UseVisualStyleBackColor = True
        ' 
        ' TextBoxDistanceHorWallOrBeam
        ' 
        TextBoxDistanceHorWallOrBeam.Anchor = AnchorStyles.Left
        TextBoxDistanceHorWallOrBeam.Location = New Point(57, 123)
        TextBoxDistanceHorWallOrBeam.Name = "TextBoxDistanceHorWallOrBeam"
        TextBoxDistanceHorWallOrBeam.Size = New Size(54, 20)
        TextBoxDistanceHorWallOrBeam.TabIndex = 56
        TextBoxDistanceHorWallOrBeam.Text = "00000.00"
        ' 
        ' RadioButtonDistanceHorWallOrBeam
        ' 
        RadioButtonDistanceHorWallOrBeam.Anchor = AnchorStyles.Left
        RadioButtonDistanceHorWallOrBeam.AutoSize = True
        RadioButtonDistanceHorWallOrBeam.Location = New Point(3, 124)
        RadioButtonDistanceHorWallOrBeam.MuiVariant = "Nothing"
        RadioButtonDistanceHorWallOrBeam.Name = "RadioButtonDistanceHorWallOrBeam"
        RadioButtonDistanceHorWallOrBeam.Size = New Size(34, 17)
        RadioButtonDistanceHorWallOrBeam.TabIndex = 55
        RadioButtonDistanceHorWallOrBeam.Text = "..."
        RadioButtonDistanceHorWallOrBeam.UseVisualStyleBackColor = True
        ' 
        ' LabelCalculatedLimits
        ' 
        LabelCalculatedLimits.AutoSize = True
        LabelCalculatedLimits.Location = New Point(6, 182)
        LabelCalculatedLimits.Margin = New Padding(3, 5, 3, 0)
        LabelCalculatedLimits.MuiVariant = "VerticalRidge"
        LabelCalculatedLimits.Name = "LabelCalculatedLimits"
        LabelCalculatedLimits.Size = New Size(215, 13)
        LabelCalculatedLimits.TabIndex = 57
        LabelCalculatedLimits.Text = "Vertical distance from ridge bounds: {0} - {1}"
        ' 
        ' GroupBoxRafterBeams
        ' 
        GroupBoxRafterBeams.AutoSize = True
        GroupBoxRafterBeams.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxRafterBeams.Controls.Add(TableLayoutPanel6)
        GroupBoxRafterBeams.Controls.Add(RadioButtonRafterModify)
        GroupBoxRafterBeams.Controls.Add(RadioButtonRafterReadOnly)
        GroupBoxRafterBeams.Controls.Add(MuiGroupBoxWrapper2)
        GroupBoxRafterBeams.Location = New Point(3, 3)
        GroupBoxRafterBeams.Name = "GroupBoxRafterBeams"
        GroupBoxRafterBeams.Padding = New Padding(3, 3, 3, 0)
        GroupBoxRafterBeams.Size = New Size(147, 211)
        GroupBoxRafterBeams.TabIndex = 58
        GroupBoxRafterBeams.TabStop = False
        GroupBoxRafterBeams.Text = "Common rafter"
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.AutoSize = True
        TableLayoutPanel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel6.ColumnCount = 3
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.Controls.Add(LabelRafterSeatCut, 0, 4)
        TableLayoutPanel6.Controls.Add(TextBoxRafterSeatCut, 0, 4)
        TableLayoutPanel6.Controls.Add(LabelRafterB, 0, 0)
        TableLayoutPanel6.Controls.Add(PictureBoxLockHCut, 2, 3)
        TableLayoutPanel6.Controls.Add(LabelRafterHCut, 0, 3)
        TableLayoutPanel6.Controls.Add(TextBoxRafterB, 1, 0)
        TableLayoutPanel6.Controls.Add(TextBoxRafterHCut, 1, 3)
        TableLayoutPanel6.Controls.Add(TextBoxRafterH, 1, 1)
        TableLayoutPanel6.Controls.Add(LabelRafterH, 0, 1)
        TableLayoutPanel6.Controls.Add(TextBoxRafterSlope, 1, 2)
        TableLayoutPanel6.Controls.Add(LabelRafterSlopeAngle, 0, 2)
        TableLayoutPanel6.Location = New Point(6, 65)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 5
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.Size = New Size(135, 130)
        TableLayoutPanel6.TabIndex = 71
        ' 
        ' LabelRafterSeatCut
        ' 
        LabelRafterSeatCut.Anchor = AnchorStyles.Right
        LabelRafterSeatCut.AutoSize = True
        LabelRafterSeatCut.Location = New Point(19, 110)
        LabelRafterSeatCut.MuiName = "LabelSeatCut"
        LabelRafterSeatCut.Name = "LabelRafterSeatCut"
        LabelRafterSeatCut.Size = New Size(47, 13)
        LabelRafterSeatCut.TabIndex = 69
        LabelRafterSeatCut.Text = "Seat cut"
        ' 
        ' TextBoxRafterSeatCut
        ' 
        TextBoxRafterSeatCut.Anchor = AnchorStyles.Left
        TextBoxRafterSeatCut.BackColor = SystemColors.Control
        TextBoxRafterSeatCut.Location = New Point(72, 107)
        TextBoxRafterSeatCut.Name = "TextBoxRafterSeatCut"
        TextBoxRafterSeatCut.ReadOnly = True
        TextBoxRafterSeatCut.Size = New Size(43, 20)
        TextBoxRafterSeatCut.TabIndex = 68
        TextBoxRafterSeatCut.Text = "030.00"
        ' 
        ' LabelRafterB
        ' 
        LabelRafterB.Anchor = AnchorStyles.Right
        LabelRafterB.AutoSize = True
        LabelRafterB.Location = New Point(53, 6)
        LabelRafterB.MuiName = "LabelB"
        LabelRafterB.Name = "LabelRafterB"
        LabelRafterB.Size = New Size(13, 13)
        LabelRafterB.TabIndex = 65
        LabelRafterB.Text = "b"
        ' 
        ' PictureBoxLockHCut
        ' 
        PictureBoxLockHCut.Anchor = AnchorStyles.Left
        PictureBoxLockHCut.Image = CType(resources.GetObject("PictureBoxLockHCut.Image"), Image)
        PictureBoxLockHCut.Location = New Point(121, 81)
        PictureBoxLockHCut.Name = "PictureBoxLockHCut"
        PictureBoxLockHCut.Size = New Size(11, 20)
        PictureBoxLockHCut.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLockHCut.TabIndex = 67
        PictureBoxLockHCut.TabStop = False
        PictureBoxLockHCut.Visible = False
        ' 
        ' LabelRafterHCut
        ' 
        LabelRafterHCut.Anchor = AnchorStyles.Right
        LabelRafterHCut.AutoSize = True
        LabelRafterHCut.Location = New Point(35, 84)
        LabelRafterHCut.Name = "LabelRafterHCut"
        LabelRafterHCut.Size = New Size(31, 13)
        LabelRafterHCut.TabIndex = 43
        LabelRafterHCut.Text = "h cut"
        ' 
        ' TextBoxRafterB
        ' 
        TextBoxRafterB.Anchor = AnchorStyles.Left
        TextBoxRafterB.BackColor = SystemColors.Window
        TextBoxRafterB.Location = New Point(72, 3)
        TextBoxRafterB.Name = "TextBoxRafterB"
        TextBoxRafterB.Size = New Size(43, 20)
        TextBoxRafterB.TabIndex = 64
        TextBoxRafterB.Text = "000.00"
        ' 
        ' TextBoxRafterHCut
        ' 
        TextBoxRafterHCut.Anchor = AnchorStyles.Left
        TextBoxRafterHCut.BackColor = SystemColors.Window
        TextBoxRafterHCut.Location = New Point(72, 81)
        TextBoxRafterHCut.Name = "TextBoxRafterHCut"
        TextBoxRafterHCut.Size = New Size(43, 20)
        TextBoxRafterHCut.TabIndex = 42
        TextBoxRafterHCut.Text = "030.00"
        ' 
        ' TextBoxRafterH
        ' 
        TextBoxRafterH.Anchor = AnchorStyles.Left
        TextBoxRafterH.Location = New Point(72, 29)
        TextBoxRafterH.Name = "TextBoxRafterH"
        TextBoxRafterH.Size = New Size(43, 20)
        TextBoxRafterH.TabIndex = 30
        TextBoxRafterH.Text = "000.00"
        ' 
        ' LabelRafterH
        ' 
        LabelRafterH.Anchor = AnchorStyles.Right
        LabelRafterH.AutoSize = True
        LabelRafterH.Location = New Point(3, 32)
        LabelRafterH.MuiName = "LabelH"
        LabelRafterH.Name = "LabelRafterH"
        LabelRafterH.Size = New Size(63, 13)
        LabelRafterH.TabIndex = 31
        LabelRafterH.Text = "Depth (h, d)"
        ' 
        ' TextBoxRafterSlope
        ' 
        TextBoxRafterSlope.Anchor = AnchorStyles.Left
        TextBoxRafterSlope.Location = New Point(72, 55)
        TextBoxRafterSlope.Name = "TextBoxRafterSlope"
        TextBoxRafterSlope.ReadOnly = True
        TextBoxRafterSlope.Size = New Size(43, 20)
        TextBoxRafterSlope.TabIndex = 34
        TextBoxRafterSlope.Text = "00.000"
        ' 
        ' LabelRafterSlopeAngle
        ' 
        LabelRafterSlopeAngle.Anchor = AnchorStyles.Right
        LabelRafterSlopeAngle.AutoSize = True
        LabelRafterSlopeAngle.Location = New Point(3, 58)
        LabelRafterSlopeAngle.MuiName = "LabelSlopeAngle"
        LabelRafterSlopeAngle.Name = "LabelRafterSlopeAngle"
        LabelRafterSlopeAngle.Size = New Size(63, 13)
        LabelRafterSlopeAngle.TabIndex = 35
        LabelRafterSlopeAngle.Text = "Slope angle"
        ' 
        ' RadioButtonRafterModify
        ' 
        RadioButtonRafterModify.AutoSize = True
        RadioButtonRafterModify.Location = New Point(6, 42)
        RadioButtonRafterModify.MuiName = "RadioButtonRafterModify"
        RadioButtonRafterModify.Name = "RadioButtonRafterModify"
        RadioButtonRafterModify.Size = New Size(88, 17)
        RadioButtonRafterModify.TabIndex = 70
        RadioButtonRafterModify.Text = "Modify rafters"
        RadioButtonRafterModify.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonRafterReadOnly
        ' 
        RadioButtonRafterReadOnly.AutoSize = True
        RadioButtonRafterReadOnly.Checked = True
        RadioButtonRafterReadOnly.Location = New Point(6, 19)
        RadioButtonRafterReadOnly.MuiName = "RadioButtonRafterReadOnly"
        RadioButtonRafterReadOnly.Name = "RadioButtonRafterReadOnly"
        RadioButtonRafterReadOnly.Size = New Size(129, 17)
        RadioButtonRafterReadOnly.TabIndex = 40
        RadioButtonRafterReadOnly.TabStop = True
        RadioButtonRafterReadOnly.Text = "Read data from model"
        RadioButtonRafterReadOnly.UseVisualStyleBackColor = True
        ' 
        ' MuiGroupBoxWrapper2
        ' 
        MuiGroupBoxWrapper2.AutoSize = True
        MuiGroupBoxWrapper2.Location = New Point(3, 16)
        MuiGroupBoxWrapper2.Name = "MuiGroupBoxWrapper2"
        MuiGroupBoxWrapper2.Size = New Size(101, 13)
        MuiGroupBoxWrapper2.TabIndex = 72
        MuiGroupBoxWrapper2.Text = "MuiGroupBoxWr2"
        ' 
        ' GroupBoxLeftBeam
        ' 
        GroupBoxLeftBeam.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        GroupBoxLeftBeam.AutoSize = True
        GroupBoxLeftBeam.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxLeftBeam.Controls.Add(TableLayoutPanel7)
        GroupBoxLeftBeam.Controls.Add(GroupBoxGirderLeftEnd)
        GroupBoxLeftBeam.Controls.Add(RadioButtonLeftBeamModify)
        GroupBoxLeftBeam.Controls.Add(RadioButtonLeftBeamReadOnly)
        GroupBoxLeftBeam.Controls.Add(MuiGroupBoxWrapper3)
        GroupBoxLeftBeam.Location = New Point(156, 3)
        GroupBoxLeftBeam.MuiVariant = "Hip"
        GroupBoxLeftBeam.Name = "GroupBoxLeftBeam"
        GroupBoxLeftBeam.Padding = New Padding(3, 3, 3, 0)
        GroupBoxLeftBeam.Size = New Size(151, 292)
        GroupBoxLeftBeam.TabIndex = 60
        GroupBoxLeftBeam.TabStop = False
        GroupBoxLeftBeam.Text = "Left hip/valley"
        ' 
        ' TableLayoutPanel7
        ' 
        TableLayoutPanel7.AutoSize = True
        TableLayoutPanel7.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel7.ColumnCount = 2
        TableLayoutPanel7.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel7.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel7.Controls.Add(LabelLeftBeamSeatCut, 0, 4)
        TableLayoutPanel7.Controls.Add(TextBoxLeftBeamSeatCut, 0, 4)
        TableLayoutPanel7.Controls.Add(TextBoxLeftBeamB, 1, 0)
        TableLayoutPanel7.Controls.Add(LabelLeftBeamB, 0, 0)
        TableLayoutPanel7.Controls.Add(TextBoxLeftBeamH, 1, 1)
        TableLayoutPanel7.Controls.Add(LabelLeftBeamCalcHCut, 0, 3)
        TableLayoutPanel7.Controls.Add(LabelLeftBeamH, 0, 1)
        TableLayoutPanel7.Controls.Add(TextBoxLeftBeamHCut, 1, 3)
        TableLayoutPanel7.Controls.Add(TextBoxLeftBeamSlope, 1, 2)
        TableLayoutPanel7.Controls.Add(LabelLeftBeamSlopeAngle, 0, 2)
        TableLayoutPanel7.Location = New Point(6, 65)
        TableLayoutPanel7.Name = "TableLayoutPanel7"
        TableLayoutPanel7.RowCount = 5
        TableLayoutPanel7.RowStyles.Add(New RowStyle())
        TableLayoutPanel7.RowStyles.Add(New RowStyle())
        TableLayoutPanel7.RowStyles.Add(New RowStyle())
        TableLayoutPanel7.RowStyles.Add(New RowStyle())
        TableLayoutPanel7.RowStyles.Add(New RowStyle())
        TableLayoutPanel7.Size = New Size(139, 130)
        TableLayoutPanel7.TabIndex = 73
        ' 
        ' LabelLeftBeamSeatCut
        ' 
        LabelLeftBeamSeatCut.Anchor = AnchorStyles.Right
        LabelLeftBeamSeatCut.AutoSize = True
        LabelLeftBeamSeatCut.Location = New Point(40, 110)
        LabelLeftBeamSeatCut.MuiName = "LabelSeatCut"
        LabelLeftBeamSeatCut.Name = "LabelLeftBeamSeatCut"
        LabelLeftBeamSeatCut.Size = New Size(47, 13)
        LabelLeftBeamSeatCut.TabIndex = 67
        LabelLeftBeamSeatCut.Text = "Seat cut"
        ' 
        ' TextBoxLeftBeamSeatCut
        ' 
        TextBoxLeftBeamSeatCut.Anchor = AnchorStyles.Left
        TextBoxLeftBeamSeatCut.BackColor = SystemColors.Control
        TextBoxLeftBeamSeatCut.Location = New Point(93, 107)
        TextBoxLeftBeamSeatCut.Name = "TextBoxLeftBeamSeatCut"
        TextBoxLeftBeamSeatCut.ReadOnly = True
        TextBoxLeftBeamSeatCut.Size = New Size(43, 20)
        TextBoxLeftBeamSeatCut.TabIndex = 66
        TextBoxLeftBeamSeatCut.Text = "000.00"
        ' 
        ' TextBoxLeftBeamB
        ' 
        TextBoxLeftBeamB.Anchor = AnchorStyles.Left
        TextBoxLeftBeamB.BackColor = SystemColors.Window
        TextBoxLeftBeamB.Location = New Point(93, 3)
        TextBoxLeftBeamB.Name = "TextBoxLeftBeamB"
        TextBoxLeftBeamB.Size = New Size(43, 20)
        TextBoxLeftBeamB.TabIndex = 64
        TextBoxLeftBeamB.Text = "000.00"
        ' 
        ' LabelLeftBeamB
        ' 
        LabelLeftBeamB.Anchor = AnchorStyles.Right
        LabelLeftBeamB.AutoSize = True
        LabelLeftBeamB.Location = New Point(74, 6)
        LabelLeftBeamB.MuiName = "LabelB"
        LabelLeftBeamB.Name = "LabelLeftBeamB"
        LabelLeftBeamB.Size = New Size(13, 13)
        LabelLeftBeamB.TabIndex = 65
        LabelLeftBeamB.Text = "b"
        ' 
        ' TextBoxLeftBeamH
        ' 
        TextBoxLeftBeamH.Anchor = AnchorStyles.Left
        TextBoxLeftBeamH.Location = New Point(93, 29)
        TextBoxLeftBeamH.Name = "TextBoxLeftBeamH"
        TextBoxLeftBeamH.Size = New Size(43, 20)
        TextBoxLeftBeamH.TabIndex = 30
        TextBoxLeftBeamH.Text = "000.00"
        ' 
        ' LabelLeftBeamCalcHCut
        ' 
        LabelLeftBeamCalcHCut.Anchor = AnchorStyles.Right
        LabelLeftBeamCalcHCut.AutoSize = True
        LabelLeftBeamCalcHCut.Location = New Point(3, 84)
        LabelLeftBeamCalcHCut.Name = "LabelLeftBeamCalcHCut"
        LabelLeftBeamCalcHCut.Size = New Size(84, 13)
        LabelLeftBeamCalcHCut.TabIndex = 43
        LabelLeftBeamCalcHCut.Text = "Calculated h cut"
        ' 
        ' LabelLeftBeamH
        ' 
        LabelLeftBeamH.Anchor = AnchorStyles.Right
        LabelLeftBeamH.AutoSize = True
        LabelLeftBeamH.Location = New Point(24, 32)
        LabelLeftBeamH.MuiName = "LabelH"
        LabelLeftBeamH.Name = "LabelLeftBeamH"
        LabelLeftBeamH.Size = New Size(63, 13)
        LabelLeftBeamH.TabIndex = 31
        LabelLeftBeamH.Text = "Depth (h, d)"
        ' 
        ' TextBoxLeftBeamHCut
        ' 
        TextBoxLeftBeamHCut.Anchor = AnchorStyles.Left
        TextBoxLeftBeamHCut.BackColor = SystemColors.Control
        TextBoxLeftBeamHCut.Location = New Point(93, 81)
        TextBoxLeftBeamHCut.Name = "TextBoxLeftBeamHCut"
        TextBoxLeftBeamHCut.ReadOnly = True
        TextBoxLeftBeamHCut.Size = New Size(43, 20)
        TextBoxLeftBeamHCut.TabIndex = 42
        TextBoxLeftBeamHCut.Text = "000.00"
        ' 
        ' TextBoxLeftBeamSlope
        ' 
        TextBoxLeftBeamSlope.Anchor = AnchorStyles.Left
        TextBoxLeftBeamSlope.Location = New Point(93, 55)
        TextBoxLeftBeamSlope.Name = "TextBoxLeftBeamSlope"
        TextBoxLeftBeamSlope.ReadOnly = True
        TextBoxLeftBeamSlope.Size = New Size(43, 20)
        TextBoxLeftBeamSlope.TabIndex = 34
        TextBoxLeftBeamSlope.Text = "00.000"
        ' 
        ' LabelLeftBeamSlopeAngle
        ' 
        LabelLeftBeamSlopeAngle.Anchor = AnchorStyles.Right
        LabelLeftBeamSlopeAngle.AutoSize = True
        LabelLeftBeamSlopeAngle.Location = New Point(24, 58)
        LabelLeftBeamSlopeAngle.MuiName = "LabelSlopeAngle"
        LabelLeftBeamSlopeAngle.Name = "LabelLeftBeamSlopeAngle"
        LabelLeftBeamSlopeAngle.Size = New Size(63, 13)
        LabelLeftBeamSlopeAngle.TabIndex = 35
        LabelLeftBeamSlopeAngle.Text = "Slope angle"
        ' 
        ' GroupBoxGirderLeftEnd
        ' 
        GroupBoxGirderLeftEnd.AutoSize = True
        GroupBoxGirderLeftEnd.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxGirderLeftEnd.Controls.Add(RadioEndLeftConnected)
        GroupBoxGirderLeftEnd.Controls.Add(RadioEndLeftNotConnected)
        GroupBoxGirderLeftEnd.Controls.Add(MuiGroupBoxWrapper4)
        GroupBoxGirderLeftEnd.Location = New Point(6, 201)
        GroupBoxGirderLeftEnd.Name = "GroupBoxGirderLeftEnd"
        GroupBoxGirderLeftEnd.Padding = New Padding(3, 3, 3, 0)
        GroupBoxGirderLeftEnd.Size = New Size(108, 75)
        GroupBoxGirderLeftEnd.TabIndex = 72
        GroupBoxGirderLeftEnd.TabStop = False
        GroupBoxGirderLeftEnd.Text = "Girder left end"
        ' 
        ' RadioEndLeftConnected
        ' 
        RadioEndLeftConnected.AutoSize = True
        RadioEndLeftConnected.Location = New Point(6, 19)
        RadioEndLeftConnected.Name = "RadioEndLeftConnected"
        RadioEndLeftConnected.Size = New Size(77, 17)
        RadioEndLeftConnected.TabIndex = 74
        RadioEndLeftConnected.Text = "Connected"
        RadioEndLeftConnected.UseVisualStyleBackColor = True
        ' 
        ' RadioEndLeftNotConnected
        ' 
        RadioEndLeftNotConnected.AutoSize = True
        RadioEndLeftNotConnected.Checked = True
        RadioEndLeftNotConnected.Location = New Point(6, 42)
        RadioEndLeftNotConnected.Name = "RadioEndLeftNotConnected"
        RadioEndLeftNotConnected.Size = New Size(96, 17)
        RadioEndLeftNotConnected.TabIndex = 73
        RadioEndLeftNotConnected.TabStop = True
        RadioEndLeftNotConnected.Text = "Not connected"
        RadioEndLeftNotConnected.UseVisualStyleBackColor = True
        ' 
        ' MuiGroupBoxWrapper4
        ' 
        MuiGroupBoxWrapper4.AutoSize = True
        MuiGroupBoxWrapper4.Location = New Point(3, 16)
        MuiGroupBoxWrapper4.Name = "MuiGroupBoxWrapper4"
        MuiGroupBoxWrapper4.Size = New Size(101, 13)
        MuiGroupBoxWrapper4.TabIndex = 75
        MuiGroupBoxWrapper4.Text = "MuiGroupBoxWr4"
        ' 
        ' RadioButtonLeftBeamModify
        ' 
        RadioButtonLeftBeamModify.AutoSize = True
        RadioButtonLeftBeamModify.Location = New Point(6, 42)
        RadioButtonLeftBeamModify.MuiName = "RadioButtonRafterModify"
        RadioButtonLeftBeamModify.Name = "RadioButtonLeftBeamModify"
        RadioButtonLeftBeamModify.Size = New Size(88, 17)
        RadioButtonLeftBeamModify.TabIndex = 70
        RadioButtonLeftBeamModify.Text = "Modify rafters"
        RadioButtonLeftBeamModify.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonLeftBeamReadOnly
        ' 
        RadioButtonLeftBeamReadOnly.AutoSize = True
        RadioButtonLeftBeamReadOnly.Checked = True
        RadioButtonLeftBeamReadOnly.Location = New Point(6, 19)
        RadioButtonLeftBeamReadOnly.MuiName = "RadioButtonRafterReadOnly"
        RadioButtonLeftBeamReadOnly.Name = "RadioButtonLeftBeamReadOnly"
        RadioButtonLeftBeamReadOnly.Size = New Size(129, 17)
        RadioButtonLeftBeamReadOnly.TabIndex = 40
        RadioButtonLeftBeamReadOnly.TabStop = True
        RadioButtonLeftBeamReadOnly.Text = "Read data from model"
        RadioButtonLeftBeamReadOnly.UseVisualStyleBackColor = True
        ' 
        ' MuiGroupBoxWrapper3
        ' 
        MuiGroupBoxWrapper3.AutoSize = True
        MuiGroupBoxWrapper3.Location = New Point(3, 16)
        MuiGroupBoxWrapper3.Name = "MuiGroupBoxWrapper3"
        MuiGroupBoxWrapper3.Size = New Size(101, 13)
        MuiGroupBoxWrapper3.TabIndex = 74
        MuiGroupBoxWrapper3.Text = "MuiGroupBoxWr3"
        ' 
        ' GroupBoxRightBeam
        ' 
        GroupBoxRightBeam.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        GroupBoxRightBeam.AutoSize = True
        GroupBoxRightBeam.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxRightBeam.Controls.Add(TableLayoutPanel8)
        GroupBoxRightBeam.Controls.Add(GroupBoxGirderRightEnd)
        GroupBoxRightBeam.Controls.Add(RadioButtonRightBeamModify)
        GroupBoxRightBeam.Controls.Add(RadioButtonRightBeamReadOnly)
        GroupBoxRightBeam.Controls.Add(MuiGroupBoxWrapper8)
        GroupBoxRightBeam.Location = New Point(313, 3)
        GroupBoxRightBeam.MuiVariant = "Hip"
        GroupBoxRightBeam.Name = "GroupBoxRightBeam"
        GroupBoxRightBeam.Padding = New Padding(3, 3, 3, 0)
        GroupBoxRightBeam.Size = New Size(151, 292)
        GroupBoxRightBeam.TabIndex = 61
        GroupBoxRightBeam.TabStop = False
        GroupBoxRightBeam.Text = "Right hip/valley"
        ' 
        ' TableLayoutPanel8
        ' 
        TableLayoutPanel8.AutoSize = True
        TableLayoutPanel8.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel8.ColumnCount = 2
        TableLayoutPanel8.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel8.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel8.Controls.Add(LabelRightBeamSeatCut, 0, 4)
        TableLayoutPanel8.Controls.Add(TextBoxRightBeamSeatCut, 0, 4)
        TableLayoutPanel8.Controls.Add(TextBoxRightBeamB, 1, 0)
        TableLayoutPanel8.Controls.Add(LabelRightBeamB, 0, 0)
        TableLayoutPanel8.Controls.Add(TextBoxRightBeamH, 1, 1)
        TableLayoutPanel8.Controls.Add(LabelRightBeamCalcHCut, 0, 3)
        TableLayoutPanel8.Controls.Add(LabelRightBeamH, 0, 1)
        TableLayoutPanel8.Controls.Add(TextBoxRightBeamHCut, 1, 3)
        TableLayoutPanel8.Controls.Add(TextBoxRightBeamSlope, 1, 2)
        TableLayoutPanel8.Controls.Add(LabelRightBeamSlopeAngle, 0, 2)
        TableLayoutPanel8.Location = New Point(6, 65)
        TableLayoutPanel8.Name = "TableLayoutPanel8"
        TableLayoutPanel8.RowCount = 5
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.Size = New Size(139, 130)
        TableLayoutPanel8.TabIndex = 72
        ' 
        ' LabelRightBeamSeatCut
        ' 
        LabelRightBeamSeatCut.Anchor = AnchorStyles.Right
        LabelRightBeamSeatCut.AutoSize = True
        LabelRightBeamSeatCut.Location = New Point(40, 110)
        LabelRightBeamSeatCut.MuiName = "LabelSeatCut"
        LabelRightBeamSeatCut.Name = "LabelRightBeamSeatCut"
        LabelRightBeamSeatCut.Size = New Size(47, 13)
        LabelRightBeamSeatCut.TabIndex = 67
        LabelRightBeamSeatCut.Text = "Seat cut"
        ' 
        ' TextBoxRightBeamSeatCut
        ' 
        TextBoxRightBeamSeatCut.Anchor = AnchorStyles.Left
        TextBoxRightBeamSeatCut.BackColor = SystemColors.Control
        TextBoxRightBeamSeatCut.Location = New Point(93, 107)
        TextBoxRightBeamSeatCut.Name = "TextBoxRightBeamSeatCut"
        TextBoxRightBeamSeatCut.ReadOnly = True
        TextBoxRightBeamSeatCut.Size = New Size(43, 20)
        TextBoxRightBeamSeatCut.TabIndex = 66
        TextBoxRightBeamSeatCut.Text = "000.00"
        ' 
        ' TextBoxRightBeamB
        ' 
        TextBoxRightBeamB.Anchor = AnchorStyles.Left
        TextBoxRightBeamB.BackColor = SystemColors.Window
        TextBoxRightBeamB.Location = New Point(93, 3)
        TextBoxRightBeamB.Name = "TextBoxRightBeamB"
        TextBoxRightBeamB.Size = New Size(43, 20)
        TextBoxRightBeamB.TabIndex = 64
        TextBoxRightBeamB.Text = "000.00"
        ' 
        ' LabelRightBeamB
        ' 
        LabelRightBeamB.Anchor = AnchorStyles.Right
        LabelRightBeamB.AutoSize = True
        LabelRightBeamB.Location = New Point(74, 6)
        LabelRightBeamB.MuiName = "LabelB"
        LabelRightBeamB.Name = "LabelRightBeamB"
        LabelRightBeamB.Size = New Size(13, 13)
        LabelRightBeamB.TabIndex = 65
        LabelRightBeamB.Text = "b"
        ' 
        ' TextBoxRightBeamH
        ' 
        TextBoxRightBeamH.Anchor = AnchorStyles.Left
        TextBoxRightBeamH.Location = New Point(93, 29)
        TextBoxRightBeamH.Name = "TextBoxRightBeamH"
        TextBoxRightBeamH.Size = New Size(43, 20)
        TextBoxRightBeamH.TabIndex = 30
        TextBoxRightBeamH.Text = "000.00"
        ' 
        ' LabelRightBeamCalcHCut
        ' 
        LabelRightBeamCalcHCut.Anchor = AnchorStyles.Right
        LabelRightBeamCalcHCut.AutoSize = True
        LabelRightBeamCalcHCut.Location = New Point(3, 84)
        LabelRightBeamCalcHCut.Name = "LabelRightBeamCalcHCut"
        LabelRightBeamCalcHCut.Size = New Size(84, 13)
        LabelRightBeamCalcHCut.TabIndex = 43
        LabelRightBeamCalcHCut.Text = "Calculated h cut"
        ' 
        ' LabelRightBeamH
        ' 
        LabelRightBeamH.Anchor = AnchorStyles.Right
        LabelRightBeamH.AutoSize = True
        LabelRightBeamH.Location = New Point(24, 32)
        LabelRightBeamH.MuiName = "LabelH"
        LabelRightBeamH.Name = "LabelRightBeamH"
        LabelRightBeamH.Size = New Size(63, 13)
        LabelRightBeamH.TabIndex = 31
        LabelRightBeamH.Text = "Depth (h, d)"
        ' 
        ' TextBoxRightBeamHCut
        ' 
        TextBoxRightBeamHCut.Anchor = AnchorStyles.Left
        TextBoxRightBeamHCut.BackColor = SystemColors.Control
        TextBoxRightBeamHCut.Location = New Point(93, 81)
        TextBoxRightBeamHCut.Name = "TextBoxRightBeamHCut"
        TextBoxRightBeamHCut.ReadOnly = True
        TextBoxRightBeamHCut.Size = New Size(43, 20)
        TextBoxRightBeamHCut.TabIndex = 42
        TextBoxRightBeamHCut.Text = "000.00"
        ' 
        ' TextBoxRightBeamSlope
        ' 
        TextBoxRightBeamSlope.Anchor = AnchorStyles.Left
        TextBoxRightBeamSlope.Location = New Point(93, 55)
        TextBoxRightBeamSlope.Name = "TextBoxRightBeamSlope"
        TextBoxRightBeamSlope.ReadOnly = True
        TextBoxRightBeamSlope.Size = New Size(43, 20)
        TextBoxRightBeamSlope.TabIndex = 34
        TextBoxRightBeamSlope.Text = "00.000"
        ' 
        ' LabelRightBeamSlopeAngle
        ' 
        LabelRightBeamSlopeAngle.Anchor = AnchorStyles.Right
        LabelRightBeamSlopeAngle.AutoSize = True
        LabelRightBeamSlopeAngle.Location = New Point(24, 58)
        LabelRightBeamSlopeAngle.MuiName = "LabelSlopeAngle"
        LabelRightBeamSlopeAngle.Name = "LabelRightBeamSlopeAngle"
        LabelRightBeamSlopeAngle.Size = New Size(63, 13)
        LabelRightBeamSlopeAngle.TabIndex = 35
        LabelRightBeamSlopeAngle.Text = "Slope angle"
        ' 
        ' GroupBoxGirderRightEnd
        ' 
        GroupBoxGirderRightEnd.AutoSize = True
        GroupBoxGirderRightEnd.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxGirderRightEnd.Controls.Add(RadioEndRightConnected)
        GroupBoxGirderRightEnd.Controls.Add(RadioEndRightNotConnected)
        GroupBoxGirderRightEnd.Controls.Add(MuiGroupBoxWrapper5)
        GroupBoxGirderRightEnd.Location = New Point(6, 201)
        GroupBoxGirderRightEnd.Name = "GroupBoxGirderRightEnd"
        GroupBoxGirderRightEnd.Padding = New Padding(3, 3, 3, 0)
        GroupBoxGirderRightEnd.Size = New Size(108, 75)
        GroupBoxGirderRightEnd.TabIndex = 71
        GroupBoxGirderRightEnd.TabStop = False
        GroupBoxGirderRightEnd.Text = "Girder right end"
        ' 
        ' RadioEndRightConnected
        ' 
        RadioEndRightConnected.AutoSize = True
        RadioEndRightConnected.Location = New Point(6, 19)
        RadioEndRightConnected.Name = "RadioEndRightConnected"
        RadioEndRightConnected.Size = New Size(77, 17)
        RadioEndRightConnected.TabIndex = 74
        RadioEndRightConnected.Text = "Connected"
        RadioEndRightConnected.UseVisualStyleBackColor = True
        ' 
        ' RadioEndRightNotConnected
        ' 
        RadioEndRightNotConnected.AutoSize = True
        RadioEndRightNotConnected.Checked = True
        RadioEndRightNotConnected.Location = New Point(6, 42)
        RadioEndRightNotConnected.Name = "RadioEndRightNotConnected"
        RadioEndRightNotConnected.Size = New Size(96, 17)
        RadioEndRightNotConnected.TabIndex = 73
        RadioEndRightNotConnected.TabStop = True
        RadioEndRightNotConnected.Text = "Not connected"
        RadioEndRightNotConnected.UseVisualStyleBackColor = True
        ' 
        ' MuiGroupBoxWrapper5
        ' 
        MuiGroupBoxWrapper5.AutoSize = True
        MuiGroupBoxWrapper5.Location = New Point(3, 16)
        MuiGroupBoxWrapper5.Name = "MuiGroupBoxWrapper5"
        MuiGroupBoxWrapper5.Size = New Size(101, 13)
        MuiGroupBoxWrapper5.TabIndex = 75
        MuiGroupBoxWrapper5.Text = "MuiGroupBoxWr5"
        ' 
        ' RadioButtonRightBeamModify
        ' 
        RadioButtonRightBeamModify.AutoSize = True
        RadioButtonRightBeamModify.Location = New Point(6, 42)
        RadioButtonRightBeamModify.MuiName = "RadioButtonRafterModify"
        RadioButtonRightBeamModify.Name = "RadioButtonRightBeamModify"
        RadioButtonRightBeamModify.Size = New Size(88, 17)
        RadioButtonRightBeamModify.TabIndex = 70
        RadioButtonRightBeamModify.Text = "Modify rafters"
        RadioButtonRightBeamModify.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonRightBeamReadOnly
        ' 
        RadioButtonRightBeamReadOnly.AutoSize = True
        RadioButtonRightBeamReadOnly.Checked = True
        RadioButtonRightBeamReadOnly.Location = New Point(6, 19)
        RadioButtonRightBeamReadOnly.MuiName = "RadioButtonRafterReadOnly"
        RadioButtonRightBeamReadOnly.Name = "RadioButtonRightBeamReadOnly"
        RadioButtonRightBeamReadOnly.Size = New Size(129, 17)
        RadioButtonRightBeamReadOnly.TabIndex = 40
        RadioButtonRightBeamReadOnly.TabStop = True
        RadioButtonRightBeamReadOnly.Text = "Read data from model"
        RadioButtonRightBeamReadOnly.UseVisualStyleBackColor = True
        ' 
        ' MuiGroupBoxWrapper8
        ' 
        MuiGroupBoxWrapper8.AutoSize = True
        MuiGroupBoxWrapper8.Location = New Point(3, 16)
        MuiGroupBoxWrapper8.Name = "MuiGroupBoxWrapper8"
        MuiGroupBoxWrapper8.Size = New Size(101, 13)
        MuiGroupBoxWrapper8.TabIndex = 73
        MuiGroupBoxWrapper8.Text = "MuiGroupBoxWr8"
        ' 
        ' GroupBoxGirderDimensions
        ' 
        GroupBoxGirderDimensions.AutoSize = True
        GroupBoxGirderDimensions.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxGirderDimensions.Controls.Add(TableLayoutPanel2)
        GroupBoxGirderDimensions.Controls.Add(MuiGroupBoxWrapper1)
        GroupBoxGirderDimensions.Location = New Point(3, 3)
        GroupBoxGirderDimensions.Name = "GroupBoxGirderDimensions"
        GroupBoxGirderDimensions.Padding = New Padding(3, 3, 3, 0)
        GroupBoxGirderDimensions.Size = New Size(337, 114)
        GroupBoxGirderDimensions.TabIndex = 62
        GroupBoxGirderDimensions.TabStop = False
        GroupBoxGirderDimensions.Text = "Girder dimensions"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(LabelB, 0, 1)
        TableLayoutPanel2.Controls.Add(PictureBoxLockH, 2, 2)
        TableLayoutPanel2.Controls.Add(TextBoxB, 1, 1)
        TableLayoutPanel2.Controls.Add(TextBoxH, 1, 2)
        TableLayoutPanel2.Controls.Add(PictureBoxLockB, 2, 1)
        TableLayoutPanel2.Controls.Add(LabelH, 0, 2)
        TableLayoutPanel2.Controls.Add(MuiLabel1, 0, 0)
        TableLayoutPanel2.Controls.Add(ComboBoxBeamType, 1, 0)
        TableLayoutPanel2.Location = New Point(6, 19)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(325, 79)
        TableLayoutPanel2.TabIndex = 73
        ' 
        ' PictureBoxLockH
        ' 
        PictureBoxLockH.Anchor = AnchorStyles.Left
        PictureBoxLockH.Image = CType(resources.GetObject("PictureBoxLockH.Image"), Image)
        PictureBoxLockH.Location = New Point(121, 56)
        PictureBoxLockH.Name = "PictureBoxLockH"
        PictureBoxLockH.Size = New Size(11, 20)
        PictureBoxLockH.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLockH.TabIndex = 72
        PictureBoxLockH.TabStop = False
        PictureBoxLockH.Visible = False
        ' 
        ' PictureBoxLockB
        ' 
        PictureBoxLockB.Anchor = AnchorStyles.Left
        PictureBoxLockB.Image = CType(resources.GetObject("PictureBoxLockB.Image"), Image)
        PictureBoxLockB.Location = New Point(121, 30)
        PictureBoxLockB.Name = "PictureBoxLockB"
        PictureBoxLockB.Size = New Size(11, 20)
        PictureBoxLockB.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLockB.TabIndex = 71
        PictureBoxLockB.TabStop = False
        PictureBoxLockB.Visible = False
        ' 
        ' MuiLabel1
        ' 
        MuiLabel1.Anchor = AnchorStyles.Right
        MuiLabel1.AutoSize = True
        MuiLabel1.Location = New Point(5, 7)
        MuiLabel1.Name = "MuiLabel1"
        MuiLabel1.Size = New Size(61, 13)
        MuiLabel1.TabIndex = 42
        MuiLabel1.Text = "Beam Type"
        ' 
        ' ComboBoxBeamType
        ' 
        ComboBoxBeamType.Anchor = AnchorStyles.Left
        TableLayoutPanel2.SetColumnSpan(ComboBoxBeamType, 2)
        ComboBoxBeamType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxBeamType.FormattingEnabled = True
        ComboBoxBeamType.Location = New Point(72, 3)
        ComboBoxBeamType.Name = "ComboBoxBeamType"
        ComboBoxBeamType.Size = New Size(250, 21)
        ComboBoxBeamType.TabIndex = 73
        ' 
        ' MuiGroupBoxWrapper1
        ' 
        MuiGroupBoxWrapper1.AutoSize = True
        MuiGroupBoxWrapper1.Location = New Point(3, 16)
        MuiGroupBoxWrapper1.Name = "MuiGroupBoxWrapper1"
        MuiGroupBoxWrapper1.Size = New Size(100, 13)
        MuiGroupBoxWrapper1.TabIndex = 74
        MuiGroupBoxWrapper1.Text = "Girder dimensions"
        ' 
        ' GroupBoxGirderPosition
        ' 
        GroupBoxGirderPosition.AutoSize = True
        GroupBoxGirderPosition.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxGirderPosition.Controls.Add(TableLayoutPanel3)
        GroupBoxGirderPosition.Controls.Add(LabelCalculatedLimits)
        GroupBoxGirderPosition.Controls.Add(MuiGroupBoxWrapper7)
        GroupBoxGirderPosition.Location = New Point(600, 3)
        GroupBoxGirderPosition.Name = "GroupBoxGirderPosition"
        GroupBoxGirderPosition.Padding = New Padding(3, 3, 3, 0)
        GroupBoxGirderPosition.Size = New Size(318, 208)
        GroupBoxGirderPosition.TabIndex = 63
        GroupBoxGirderPosition.TabStop = False
        GroupBoxGirderPosition.Text = "Girder position"
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 3
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(LabelVerticalDistance, 0, 0)
        TableLayoutPanel3.Controls.Add(RadioButtonDistanceVertRidge, 0, 1)
        TableLayoutPanel3.Controls.Add(TextBoxDistanceVertRidge, 1, 1)
        TableLayoutPanel3.Controls.Add(ComboBoxLevels, 2, 2)
        TableLayoutPanel3.Controls.Add(TextBoxDistanceHorWallOrBeam, 1, 5)
        TableLayoutPanel3.Controls.Add(TextBoxDistanceVertLevel, 1, 2)
        TableLayoutPanel3.Controls.Add(RadioButtonDistanceHorWallOrBeam, 0, 5)
        TableLayoutPanel3.Controls.Add(LabelHorizontalDistance, 0, 3)
        TableLayoutPanel3.Controls.Add(TextBoxDistanceHorRidge, 1, 4)
        TableLayoutPanel3.Controls.Add(RadioButtonDistanceHorRidge, 0, 4)
        TableLayoutPanel3.Controls.Add(RadioButtonDistanceVertLevel, 0, 2)
        TableLayoutPanel3.Controls.Add(TableLayoutPanel4, 2, 1)
        TableLayoutPanel3.Controls.Add(TableLayoutPanel5, 2, 5)
        TableLayoutPanel3.Location = New Point(6, 19)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 6
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(306, 146)
        TableLayoutPanel3.TabIndex = 74
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.AutoSize = True
        TableLayoutPanel4.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.Controls.Add(PictureBoxLockPosition, 0, 0)
        TableLayoutPanel4.Controls.Add(LabelRidgeElevation, 1, 0)
        TableLayoutPanel4.Location = New Point(117, 18)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 1
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.Size = New Size(130, 26)
        TableLayoutPanel4.TabIndex = 48
        ' 
        ' PictureBoxLockPosition
        ' 
        PictureBoxLockPosition.Anchor = AnchorStyles.Left
        PictureBoxLockPosition.Image = CType(resources.GetObject("PictureBoxLockPosition.Image"), Image)
        PictureBoxLockPosition.Location = New Point(3, 3)
        PictureBoxLockPosition.Name = "PictureBoxLockPosition"
        PictureBoxLockPosition.Size = New Size(11, 20)
        PictureBoxLockPosition.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLockPosition.TabIndex = 73
        PictureBoxLockPosition.TabStop = False
        PictureBoxLockPosition.Visible = False
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.AutoSize = True
        TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel5.ColumnCount = 2
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.Controls.Add(ButtonPickWallOrBeam, 0, 0)
        TableLayoutPanel5.Controls.Add(LabelWallOrBeamWidth, 1, 0)
        TableLayoutPanel5.Location = New Point(114, 120)
        TableLayoutPanel5.Margin = New Padding(0)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 1
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.Size = New Size(177, 26)
        TableLayoutPanel5.TabIndex = 57
        ' 
        ' ButtonPickWallOrBeam
        ' 
        ButtonPickWallOrBeam.Anchor = AnchorStyles.Left
        ButtonPickWallOrBeam.AutoSize = True
        ButtonPickWallOrBeam.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonPickWallOrBeam.Location = New Point(3, 3)
        ButtonPickWallOrBeam.MaximumSize = New Size(0, 20)
        ButtonPickWallOrBeam.Name = "ButtonPickWallOrBeam"
        ButtonPickWallOrBeam.Padding = New Padding(5, 0, 5, 0)
        ButtonPickWallOrBeam.Size = New Size(110, 20)
        ButtonPickWallOrBeam.TabIndex = 58
        ButtonPickWallOrBeam.Text = "Pick wall or beam"
        ButtonPickWallOrBeam.UseVisualStyleBackColor = True
        ' 
        ' LabelWallOrBeamWidth
        ' 
        LabelWallOrBeamWidth.Anchor = AnchorStyles.Left
        LabelWallOrBeamWidth.AutoSize = True
        LabelWallOrBeamWidth.Location = New Point(119, 6)
        LabelWallOrBeamWidth.Name = "LabelWallOrBeamWidth"
        LabelWallOrBeamWidth.Size = New Size(55, 13)
        LabelWallOrBeamWidth.TabIndex = 59
        LabelWallOrBeamWidth.Text = "Width: {0}"
        ' 
        ' MuiGroupBoxWrapper7
        ' 
        MuiGroupBoxWrapper7.AutoSize = True
        MuiGroupBoxWrapper7.Location = New Point(3, 16)
        MuiGroupBoxWrapper7.Name = "MuiGroupBoxWrapper7"
        MuiGroupBoxWrapper7.Size = New Size(128, 13)
        MuiGroupBoxWrapper7.TabIndex = 75
        MuiGroupBoxWrapper7.Text = "MuiGroupBoxWrapper7"
        ' 
        ' ButtonPickSourceGirder
        ' 
        ButtonPickSourceGirder.AutoSize = True
        ButtonPickSourceGirder.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonPickSourceGirder.Location = New Point(21, 60)
        ButtonPickSourceGirder.MaximumSize = New Size(0, 20)
        ButtonPickSourceGirder.Name = "ButtonPickSourceGirder"
        ButtonPickSourceGirder.Padding = New Padding(10, 0, 10, 0)
        ButtonPickSourceGirder.Size = New Size(122, 20)
        ButtonPickSourceGirder.TabIndex = 64
        ButtonPickSourceGirder.Text = "Pick source girder"
        ButtonPickSourceGirder.UseVisualStyleBackColor = True
        ' 
        ' GroupBoxSourceGirder
        ' 
        GroupBoxSourceGirder.AutoSize = True
        GroupBoxSourceGirder.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxSourceGirder.Controls.Add(LabelSourceGirderDimensions)
        GroupBoxSourceGirder.Controls.Add(LabelSourceGirderSelected)
        GroupBoxSourceGirder.Controls.Add(ButtonPickSourceGirder)
        GroupBoxSourceGirder.Controls.Add(MuiGroupBoxWrapper6)
        GroupBoxSourceGirder.Location = New Point(3, 3)
        GroupBoxSourceGirder.Name = "GroupBoxSourceGirder"
        GroupBoxSourceGirder.Padding = New Padding(3, 3, 3, 0)
        GroupBoxSourceGirder.Size = New Size(175, 96)
        GroupBoxSourceGirder.TabIndex = 66
        GroupBoxSourceGirder.TabStop = False
        GroupBoxSourceGirder.Text = "Source girder"
        ' 
        ' LabelSourceGirderDimensions
        ' 
        LabelSourceGirderDimensions.AutoSize = True
        LabelSourceGirderDimensions.Location = New Point(6, 35)
        LabelSourceGirderDimensions.Margin = New Padding(3, 3, 3, 0)
        LabelSourceGirderDimensions.Name = "LabelSourceGirderDimensions"
        LabelSourceGirderDimensions.Size = New Size(113, 13)
        LabelSourceGirderDimensions.TabIndex = 67
        LabelSourceGirderDimensions.Text = "{0}x{1}   Elevation: {2}"
        ' 
        ' LabelSourceGirderSelected
        ' 
        LabelSourceGirderSelected.AutoSize = True
        LabelSourceGirderSelected.Location = New Point(6, 19)
        LabelSourceGirderSelected.Margin = New Padding(3, 3, 3, 0)
        LabelSourceGirderSelected.MuiVariant = "NotSelected"
        LabelSourceGirderSelected.Name = "LabelSourceGirderSelected"
        LabelSourceGirderSelected.Size = New Size(163, 13)
        LabelSourceGirderSelected.TabIndex = 66
        LabelSourceGirderSelected.Text = "Source girder beam not selected."
        ' 
        ' MuiGroupBoxWrapper6
        ' 
        MuiGroupBoxWrapper6.AutoSize = True
        MuiGroupBoxWrapper6.Location = New Point(3, 16)
        MuiGroupBoxWrapper6.Name = "MuiGroupBoxWrapper6"
        MuiGroupBoxWrapper6.Size = New Size(101, 13)
        MuiGroupBoxWrapper6.TabIndex = 68
        MuiGroupBoxWrapper6.Text = "MuiGroupBoxWr6"
        ' 
        ' TableLayoutPanel9
        ' 
        TableLayoutPanel9.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel9.AutoSize = True
        TableLayoutPanel9.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel9.ColumnCount = 4
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.Controls.Add(GroupBoxRafterBeams, 0, 0)
        TableLayoutPanel9.Controls.Add(GroupBoxLeftBeam, 1, 0)
        TableLayoutPanel9.Controls.Add(GroupBoxRightBeam, 2, 0)
        TableLayoutPanel9.Controls.Add(TableLayoutPanel11, 3, 0)
        TableLayoutPanel9.Location = New Point(3, 247)
        TableLayoutPanel9.Name = "TableLayoutPanel9"
        TableLayoutPanel9.RowCount = 1
        TableLayoutPanel9.RowStyles.Add(New RowStyle())
        TableLayoutPanel9.Size = New Size(921, 298)
        TableLayoutPanel9.TabIndex = 67
        ' 
        ' TableLayoutPanel11
        ' 
        TableLayoutPanel11.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel11.AutoSize = True
        TableLayoutPanel11.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel11.ColumnCount = 1
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.Controls.Add(TableLayoutPanel1, 0, 1)
        TableLayoutPanel11.Controls.Add(GroupBoxSourceGirder, 0, 0)
        TableLayoutPanel11.Location = New Point(467, 0)
        TableLayoutPanel11.Margin = New Padding(0)
        TableLayoutPanel11.Name = "TableLayoutPanel11"
        TableLayoutPanel11.RowCount = 2
        TableLayoutPanel11.RowStyles.Add(New RowStyle())
        TableLayoutPanel11.RowStyles.Add(New RowStyle())
        TableLayoutPanel11.Size = New Size(454, 298)
        TableLayoutPanel11.TabIndex = 62
        ' 
        ' TableLayoutPanel10
        ' 
        TableLayoutPanel10.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel10.AutoSize = True
        TableLayoutPanel10.ColumnCount = 3
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel10.Controls.Add(Panel1, 0, 0)
        TableLayoutPanel10.Controls.Add(TableLayoutPanel13, 1, 0)
        TableLayoutPanel10.Controls.Add(GroupBoxGirderPosition, 2, 0)
        TableLayoutPanel10.Location = New Point(3, 3)
        TableLayoutPanel10.Name = "TableLayoutPanel10"
        TableLayoutPanel10.RowCount = 1
        TableLayoutPanel10.RowStyles.Add(New RowStyle())
        TableLayoutPanel10.Size = New Size(921, 238)
        TableLayoutPanel10.TabIndex = 68
        ' 
        ' Panel1
        ' 
        Panel1.AutoSize = True
        Panel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel1.BackColor = Color.FromArgb(CByte(128), CByte(160), CByte(176))
        Panel1.Controls.Add(PictureBoxMeasure)
        Panel1.Location = New Point(3, 3)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(242, 232)
        Panel1.TabIndex = 70
        ' 
        ' PictureBoxMeasure
        ' 
        PictureBoxMeasure.Image = My.Resources.Resources.girder_mesure_vert_ridge
        PictureBoxMeasure.Location = New Point(1, 1)
        PictureBoxMeasure.Margin = New Padding(1)
        PictureBoxMeasure.Name = "PictureBoxMeasure"
        PictureBoxMeasure.Size = New Size(240, 230)
        PictureBoxMeasure.TabIndex = 1
        PictureBoxMeasure.TabStop = False
        ' 
        ' TableLayoutPanel13
        ' 
        TableLayoutPanel13.AutoSize = True
        TableLayoutPanel13.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel13.ColumnCount = 1
        TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel13.Controls.Add(GroupBoxGirderDimensions, 0, 0)
        TableLayoutPanel13.Controls.Add(GroupBoxGirderPlacement, 0, 1)
        TableLayoutPanel13.Location = New Point(251, 3)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.RowCount = 2
        TableLayoutPanel13.RowStyles.Add(New RowStyle())
        TableLayoutPanel13.RowStyles.Add(New RowStyle())
        TableLayoutPanel13.Size = New Size(343, 221)
        TableLayoutPanel13.TabIndex = 70
        ' 
        ' GroupBoxGirderPlacement
        ' 
        GroupBoxGirderPlacement.AutoSize = True
        GroupBoxGirderPlacement.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxGirderPlacement.Controls.Add(RadioButtonRotateBySlope)
        GroupBoxGirderPlacement.Controls.Add(RadioButtonTopCutBySlope)
        GroupBoxGirderPlacement.Controls.Add(RadioButtonCutByHCut)
        GroupBoxGirderPlacement.Controls.Add(MuiGroupBoxWrapper9)
        GroupBoxGirderPlacement.Location = New Point(3, 123)
        GroupBoxGirderPlacement.Name = "GroupBoxGirderPlacement"
        GroupBoxGirderPlacement.Padding = New Padding(3, 3, 3, 0)
        GroupBoxGirderPlacement.Size = New Size(181, 95)
        GroupBoxGirderPlacement.TabIndex = 63
        GroupBoxGirderPlacement.TabStop = False
        GroupBoxGirderPlacement.Text = "Girder placement"
        ' 
        ' RadioButtonRotateBySlope
        ' 
        RadioButtonRotateBySlope.AutoSize = True
        RadioButtonRotateBySlope.Location = New Point(6, 62)
        RadioButtonRotateBySlope.Name = "RadioButtonRotateBySlope"
        RadioButtonRotateBySlope.Size = New Size(128, 17)
        RadioButtonRotateBySlope.TabIndex = 5
        RadioButtonRotateBySlope.TabStop = True
        RadioButtonRotateBySlope.Text = "Rotate girder by slope"
        RadioButtonRotateBySlope.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTopCutBySlope
        ' 
        RadioButtonTopCutBySlope.AutoSize = True
        RadioButtonTopCutBySlope.Location = New Point(6, 39)
        RadioButtonTopCutBySlope.Name = "RadioButtonTopCutBySlope"
        RadioButtonTopCutBySlope.Size = New Size(169, 17)
        RadioButtonTopCutBySlope.TabIndex = 4
        RadioButtonTopCutBySlope.TabStop = True
        RadioButtonTopCutBySlope.Text = "Cut girder's top edges by slope"
        RadioButtonTopCutBySlope.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonCutByHCut
        ' 
        RadioButtonCutByHCut.AutoSize = True
        RadioButtonCutByHCut.Location = New Point(6, 16)
        RadioButtonCutByHCut.Name = "RadioButtonCutByHCut"
        RadioButtonCutByHCut.Size = New Size(163, 17)
        RadioButtonCutByHCut.TabIndex = 3
        RadioButtonCutByHCut.TabStop = True
        RadioButtonCutByHCut.Text = "With ""Birdsmouth"" cut (h cut)"
        RadioButtonCutByHCut.UseVisualStyleBackColor = True
        ' 
        ' MuiGroupBoxWrapper9
        ' 
        MuiGroupBoxWrapper9.AutoSize = True
        MuiGroupBoxWrapper9.Location = New Point(3, 16)
        MuiGroupBoxWrapper9.Name = "MuiGroupBoxWrapper9"
        MuiGroupBoxWrapper9.Size = New Size(81, 13)
        MuiGroupBoxWrapper9.TabIndex = 0
        MuiGroupBoxWrapper9.Text = "MuiGroupBox"
        ' 
        ' TableLayoutPanel12
        ' 
        TableLayoutPanel12.AutoSize = True
        TableLayoutPanel12.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel12.ColumnCount = 1
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel12.Controls.Add(TableLayoutPanel10, 0, 0)
        TableLayoutPanel12.Controls.Add(TableLayoutPanel9, 0, 1)
        TableLayoutPanel12.Location = New Point(12, 12)
        TableLayoutPanel12.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanel12.Name = "TableLayoutPanel12"
        TableLayoutPanel12.RowCount = 2
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.Size = New Size(927, 548)
        TableLayoutPanel12.TabIndex = 69
        ' 
        ' FormGirder
        ' 
        AcceptButton = ButtonOK
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = ButtonCancel
        ClientSize = New Size(1105, 645)
        Controls.Add(TableLayoutPanel12)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        MuiResource = "&Forms"
        Name = "FormGirder"
        StartPosition = FormStartPosition.Manual
        Text = "Girder"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        GroupBoxRafterBeams.ResumeLayout(False)
        GroupBoxRafterBeams.PerformLayout()
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        CType(PictureBoxLockHCut, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxLeftBeam.ResumeLayout(False)
        GroupBoxLeftBeam.PerformLayout()
        TableLayoutPanel7.ResumeLayout(False)
        TableLayoutPanel7.PerformLayout()
        GroupBoxGirderLeftEnd.ResumeLayout(False)
        GroupBoxGirderLeftEnd.PerformLayout()
        GroupBoxRightBeam.ResumeLayout(False)
        GroupBoxRightBeam.PerformLayout()
        TableLayoutPanel8.ResumeLayout(False)
        TableLayoutPanel8.PerformLayout()
        GroupBoxGirderRightEnd.ResumeLayout(False)
        GroupBoxGirderRightEnd.PerformLayout()
        GroupBoxGirderDimensions.ResumeLayout(False)
        GroupBoxGirderDimensions.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        CType(PictureBoxLockH, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxLockB, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxGirderPosition.ResumeLayout(False)
        GroupBoxGirderPosition.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        CType(PictureBoxLockPosition, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        GroupBoxSourceGirder.ResumeLayout(False)
        GroupBoxSourceGirder.PerformLayout()
        TableLayoutPanel9.ResumeLayout(False)
        TableLayoutPanel9.PerformLayout()
        TableLayoutPanel11.ResumeLayout(False)
        TableLayoutPanel11.PerformLayout()
        TableLayoutPanel10.ResumeLayout(False)
        TableLayoutPanel10.PerformLayout()
        Panel1.ResumeLayout(False)
        CType(PictureBoxMeasure, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel13.ResumeLayout(False)
        TableLayoutPanel13.PerformLayout()
        GroupBoxGirderPlacement.ResumeLayout(False)
        GroupBoxGirderPlacement.PerformLayout()
        TableLayoutPanel12.ResumeLayout(False)
        TableLayoutPanel12.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
End Namespace
