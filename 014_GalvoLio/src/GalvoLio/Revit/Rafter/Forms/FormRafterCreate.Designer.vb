Namespace GalvoLio.Revit.Rafter.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormRafterCreate
    Inherits Tallenex.Mui.Forms.MuiForm

    <DebuggerNonUserCode>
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
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRafterCreate))
        Me.TableLayoutPanelOkCancel = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxBeam = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.TextBoxB = New System.Windows.Forms.TextBox()
        Me.TextBoxH = New System.Windows.Forms.TextBox()
        Me.TextBoxCutH = New System.Windows.Forms.TextBox()
        Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelH = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCutH = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxSpacing = New System.Windows.Forms.TextBox()
        Me.LabelSpacing = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelEndType = New Tallenex.Mui.Forms.MuiLabel()
        Me.RadioButtonDirectionSlope = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonDirectionHorizontal = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.CheckBoxCutBeamEnds = New Tallenex.Mui.Forms.MuiCheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBeamType = New Tallenex.Mui.Forms.MuiLabel()
        Me.ComboBoxBeamType = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxCutBeamEnds = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper6 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxDirectionOfBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper4 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxZDirJustifOfBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.RadioButtonJustificationTop = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonJustificationBottom = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper5 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxPosition = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.RadioButtonRoofBottom = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonRoofTop = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper3 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxBeamType = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper1 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxSpacing = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper2 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelOkCancel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.GroupBoxCutBeamEnds.SuspendLayout()
        Me.GroupBoxDirectionOfBeams.SuspendLayout()
        Me.GroupBoxZDirJustifOfBeams.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBoxPosition.SuspendLayout()
        Me.GroupBoxBeamType.SuspendLayout()
        Me.GroupBoxSpacing.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelOkCancel
        '
        Me.TableLayoutPanelOkCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelOkCancel.AutoSize = True
        Me.TableLayoutPanelOkCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelOkCancel.ColumnCount = 2
        Me.TableLayoutPanelOkCancel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelOkCancel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelOkCancel.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanelOkCancel.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanelOkCancel.Location = New System.Drawing.Point(394, 464)
        Me.TableLayoutPanelOkCancel.Name = "TableLayoutPanelOkCancel"
        Me.TableLayoutPanelOkCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanelOkCancel.RowCount = 1
        Me.TableLayoutPanelOkCancel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelOkCancel.Size = New System.Drawing.Size(152, 29)
        Me.TableLayoutPanelOkCancel.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 7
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
        Me.ButtonCancel.TabIndex = 8
        Me.ButtonCancel.Text = "Cancel"
        '
        'ImageListBeams
        '
        Me.ImageListBeams.ImageStream = CType(resources.GetObject("ImageListBeams.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeams.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeams.Images.SetKeyName(0, "beam_end_cropped_dz_merged2_resized0.png")
        Me.ImageListBeams.Images.SetKeyName(1, "beam_end_cropped_dz_merged2_resized0-1.png")
        Me.ImageListBeams.Images.SetKeyName(2, "beam_end_cropped_dz_merged2_resized1.png")
        Me.ImageListBeams.Images.SetKeyName(3, "beam_end_cropped_dz_merged2_resized2.png")
        '
        'ComboBoxBeam
        '
        Me.ComboBoxBeam.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxBeam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxBeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeam.GuiIgnoreReadOnly = True
        Me.ComboBoxBeam.GuiImageList = Me.ImageListBeams
        Me.ComboBoxBeam.ItemHeight = 124
        Me.ComboBoxBeam.Location = New System.Drawing.Point(5, 18)
        Me.ComboBoxBeam.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxBeam.MaxDropDownItems = 3
        Me.ComboBoxBeam.Name = "ComboBoxBeam"
        Me.ComboBoxBeam.Size = New System.Drawing.Size(197, 130)
        Me.ComboBoxBeam.TabIndex = 1
        '
        'TextBoxB
        '
        Me.TextBoxB.Enabled = False
        Me.TextBoxB.Location = New System.Drawing.Point(72, 30)
        Me.TextBoxB.Name = "TextBoxB"
        Me.TextBoxB.ReadOnly = True
        Me.TextBoxB.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxB.TabIndex = 2
        Me.TextBoxB.Text = "000,00"
        '
        'TextBoxH
        '
        Me.TextBoxH.Enabled = False
        Me.TextBoxH.Location = New System.Drawing.Point(72, 56)
        Me.TextBoxH.Name = "TextBoxH"
        Me.TextBoxH.ReadOnly = True
        Me.TextBoxH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxH.TabIndex = 3
        Me.TextBoxH.Text = "000,00"
        '
        'TextBoxCutH
        '
        Me.TextBoxCutH.Location = New System.Drawing.Point(72, 87)
        Me.TextBoxCutH.Name = "TextBoxCutH"
        Me.TextBoxCutH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxCutH.TabIndex = 4
        Me.TextBoxCutH.Text = "000,00"
        '
        'LabelB
        '
        Me.LabelB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelB.AutoSize = True
        Me.LabelB.Location = New System.Drawing.Point(16, 33)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(50, 13)
        Me.LabelB.TabIndex = 20
        Me.LabelB.Text = "Width (b)"
        '
        'LabelH
        '
        Me.LabelH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelH.AutoSize = True
        Me.LabelH.Location = New System.Drawing.Point(3, 59)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(63, 13)
        Me.LabelH.TabIndex = 21
        Me.LabelH.Text = "Depth (h, d)"
        '
        'LabelCutH
        '
        Me.LabelCutH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelCutH.AutoSize = True
        Me.LabelCutH.Location = New System.Drawing.Point(47, 90)
        Me.LabelCutH.Name = "LabelCutH"
        Me.LabelCutH.Size = New System.Drawing.Size(19, 13)
        Me.LabelCutH.TabIndex = 22
        Me.LabelCutH.Text = "h1"
        '
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSpacing.Location = New System.Drawing.Point(81, 3)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxSpacing.TabIndex = 30
        Me.TextBoxSpacing.Text = "0000,00"
        '
        'LabelSpacing
        '
        Me.LabelSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSpacing.AutoSize = True
        Me.LabelSpacing.Location = New System.Drawing.Point(3, 6)
        Me.LabelSpacing.Name = "LabelSpacing"
        Me.LabelSpacing.Size = New System.Drawing.Size(72, 13)
        Me.LabelSpacing.TabIndex = 31
        Me.LabelSpacing.Text = "Fixed spacing"
        '
        'LabelEndType
        '
        Me.LabelEndType.AutoSize = True
        Me.LabelEndType.Location = New System.Drawing.Point(3, 0)
        Me.LabelEndType.MuiFormat = "{0}:"
        Me.LabelEndType.Name = "LabelEndType"
        Me.LabelEndType.Size = New System.Drawing.Size(170, 13)
        Me.LabelEndType.TabIndex = 38
        Me.LabelEndType.Text = "End type for non-horizontal beams:"
        '
        'RadioButtonDirectionSlope
        '
        Me.RadioButtonDirectionSlope.AutoSize = True
        Me.RadioButtonDirectionSlope.Checked = True
        Me.RadioButtonDirectionSlope.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonDirectionSlope.Name = "RadioButtonDirectionSlope"
        Me.RadioButtonDirectionSlope.Size = New System.Drawing.Size(52, 17)
        Me.RadioButtonDirectionSlope.TabIndex = 39
        Me.RadioButtonDirectionSlope.TabStop = True
        Me.RadioButtonDirectionSlope.Text = "Slope"
        Me.RadioButtonDirectionSlope.UseVisualStyleBackColor = True
        '
        'RadioButtonDirectionHorizontal
        '
        Me.RadioButtonDirectionHorizontal.AutoSize = True
        Me.RadioButtonDirectionHorizontal.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonDirectionHorizontal.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RadioButtonDirectionHorizontal.Name = "RadioButtonDirectionHorizontal"
        Me.RadioButtonDirectionHorizontal.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonDirectionHorizontal.TabIndex = 41
        Me.RadioButtonDirectionHorizontal.Text = "Horizontal"
        Me.RadioButtonDirectionHorizontal.UseVisualStyleBackColor = True
        '
        'CheckBoxCutBeamEnds
        '
        Me.CheckBoxCutBeamEnds.AutoSize = True
        Me.CheckBoxCutBeamEnds.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxCutBeamEnds.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CheckBoxCutBeamEnds.Name = "CheckBoxCutBeamEnds"
        Me.CheckBoxCutBeamEnds.Size = New System.Drawing.Size(97, 17)
        Me.CheckBoxCutBeamEnds.TabIndex = 42
        Me.CheckBoxCutBeamEnds.Text = "Cut beam ends"
        Me.CheckBoxCutBeamEnds.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSpacing, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxSpacing, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(134, 26)
        Me.TableLayoutPanel2.TabIndex = 43
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LabelB, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelH, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxH, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelCutH, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxCutH, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelBeamType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxBeamType, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(325, 110)
        Me.TableLayoutPanel1.TabIndex = 44
        '
        'LabelBeamType
        '
        Me.LabelBeamType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelBeamType.AutoSize = True
        Me.LabelBeamType.Location = New System.Drawing.Point(5, 7)
        Me.LabelBeamType.Name = "LabelBeamType"
        Me.LabelBeamType.Size = New System.Drawing.Size(61, 13)
        Me.LabelBeamType.TabIndex = 20
        Me.LabelBeamType.Text = "Beam Type"
        '
        'ComboBoxBeamType
        '
        Me.ComboBoxBeamType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamType.FormattingEnabled = True
        Me.ComboBoxBeamType.Location = New System.Drawing.Point(72, 3)
        Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
        Me.ComboBoxBeamType.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxBeamType.TabIndex = 23
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.LabelEndType, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxBeam, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(543, 153)
        Me.TableLayoutPanel3.TabIndex = 45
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
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 162)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(543, 296)
        Me.TableLayoutPanel4.TabIndex = 46
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxCutBeamEnds, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxDirectionOfBeams, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxZDirJustifOfBeams, 0, 1)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(352, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(188, 211)
        Me.TableLayoutPanel7.TabIndex = 49
        '
        'GroupBoxCutBeamEnds
        '
        Me.GroupBoxCutBeamEnds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxCutBeamEnds.AutoSize = True
        Me.GroupBoxCutBeamEnds.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxCutBeamEnds.Controls.Add(Me.CheckBoxCutBeamEnds)
        Me.GroupBoxCutBeamEnds.Controls.Add(Me.MuiGroupBoxWrapper6)
        Me.GroupBoxCutBeamEnds.Location = New System.Drawing.Point(3, 159)
        Me.GroupBoxCutBeamEnds.Name = "GroupBoxCutBeamEnds"
        Me.GroupBoxCutBeamEnds.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxCutBeamEnds.Size = New System.Drawing.Size(182, 49)
        Me.GroupBoxCutBeamEnds.TabIndex = 51
        Me.GroupBoxCutBeamEnds.TabStop = False
        Me.GroupBoxCutBeamEnds.Text = "Cut beam ends"
        '
        'MuiGroupBoxWrapper6
        '
        Me.MuiGroupBoxWrapper6.AutoSize = True
        Me.MuiGroupBoxWrapper6.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper6.Name = "MuiGroupBoxWrapper6"
        Me.MuiGroupBoxWrapper6.Size = New System.Drawing.Size(128, 13)
        Me.MuiGroupBoxWrapper6.TabIndex = 0
        Me.MuiGroupBoxWrapper6.Text = "MuiGroupBoxWrapper6"
        '
        'GroupBoxDirectionOfBeams
        '
        Me.GroupBoxDirectionOfBeams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxDirectionOfBeams.AutoSize = True
        Me.GroupBoxDirectionOfBeams.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxDirectionOfBeams.Controls.Add(Me.RadioButtonDirectionSlope)
        Me.GroupBoxDirectionOfBeams.Controls.Add(Me.MuiGroupBoxWrapper4)
        Me.GroupBoxDirectionOfBeams.Controls.Add(Me.RadioButtonDirectionHorizontal)
        Me.GroupBoxDirectionOfBeams.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxDirectionOfBeams.Name = "GroupBoxDirectionOfBeams"
        Me.GroupBoxDirectionOfBeams.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxDirectionOfBeams.Size = New System.Drawing.Size(182, 72)
        Me.GroupBoxDirectionOfBeams.TabIndex = 48
        Me.GroupBoxDirectionOfBeams.TabStop = False
        Me.GroupBoxDirectionOfBeams.Text = "Direction of beams"
        '
        'MuiGroupBoxWrapper4
        '
        Me.MuiGroupBoxWrapper4.AutoSize = True
        Me.MuiGroupBoxWrapper4.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper4.Name = "MuiGroupBoxWrapper4"
        Me.MuiGroupBoxWrapper4.Size = New System.Drawing.Size(119, 13)
        Me.MuiGroupBoxWrapper4.TabIndex = 40
        Me.MuiGroupBoxWrapper4.Text = "MuiGroupBoxWrapp4"
        '
        'GroupBoxZDirJustifOfBeams
        '
        Me.GroupBoxZDirJustifOfBeams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxZDirJustifOfBeams.AutoSize = True
        Me.GroupBoxZDirJustifOfBeams.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxZDirJustifOfBeams.Controls.Add(Me.RadioButtonJustificationTop)
        Me.GroupBoxZDirJustifOfBeams.Controls.Add(Me.RadioButtonJustificationBottom)
        Me.GroupBoxZDirJustifOfBeams.Controls.Add(Me.MuiGroupBoxWrapper5)
        Me.GroupBoxZDirJustifOfBeams.Location = New System.Drawing.Point(3, 81)
        Me.GroupBoxZDirJustifOfBeams.Name = "GroupBoxZDirJustifOfBeams"
        Me.GroupBoxZDirJustifOfBeams.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxZDirJustifOfBeams.Size = New System.Drawing.Size(182, 72)
        Me.GroupBoxZDirJustifOfBeams.TabIndex = 50
        Me.GroupBoxZDirJustifOfBeams.TabStop = False
        Me.GroupBoxZDirJustifOfBeams.Text = "z-Direction justification of beams:"
        '
        'RadioButtonJustificationTop
        '
        Me.RadioButtonJustificationTop.AutoSize = True
        Me.RadioButtonJustificationTop.Checked = True
        Me.RadioButtonJustificationTop.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonJustificationTop.Name = "RadioButtonJustificationTop"
        Me.RadioButtonJustificationTop.Size = New System.Drawing.Size(44, 17)
        Me.RadioButtonJustificationTop.TabIndex = 43
        Me.RadioButtonJustificationTop.TabStop = True
        Me.RadioButtonJustificationTop.Text = "Top"
        Me.RadioButtonJustificationTop.UseVisualStyleBackColor = True
        '
        'RadioButtonJustificationBottom
        '
        Me.RadioButtonJustificationBottom.AutoSize = True
        Me.RadioButtonJustificationBottom.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonJustificationBottom.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RadioButtonJustificationBottom.Name = "RadioButtonJustificationBottom"
        Me.RadioButtonJustificationBottom.Size = New System.Drawing.Size(58, 17)
        Me.RadioButtonJustificationBottom.TabIndex = 45
        Me.RadioButtonJustificationBottom.Text = "Bottom"
        Me.RadioButtonJustificationBottom.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper5
        '
        Me.MuiGroupBoxWrapper5.AutoSize = True
        Me.MuiGroupBoxWrapper5.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper5.Name = "MuiGroupBoxWrapper5"
        Me.MuiGroupBoxWrapper5.Size = New System.Drawing.Size(176, 13)
        Me.MuiGroupBoxWrapper5.TabIndex = 0
        Me.MuiGroupBoxWrapper5.Text = "MuiGroupBoxWrapper5 xxxxxxxxx"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBoxPosition, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBoxBeamType, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBoxSpacing, 0, 1)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(343, 290)
        Me.TableLayoutPanel6.TabIndex = 50
        '
        'GroupBoxPosition
        '
        Me.GroupBoxPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPosition.AutoSize = True
        Me.GroupBoxPosition.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxPosition.Controls.Add(Me.RadioButtonRoofBottom)
        Me.GroupBoxPosition.Controls.Add(Me.RadioButtonRoofTop)
        Me.GroupBoxPosition.Controls.Add(Me.MuiGroupBoxWrapper3)
        Me.GroupBoxPosition.Location = New System.Drawing.Point(3, 215)
        Me.GroupBoxPosition.Name = "GroupBoxPosition"
        Me.GroupBoxPosition.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxPosition.Size = New System.Drawing.Size(146, 72)
        Me.GroupBoxPosition.TabIndex = 51
        Me.GroupBoxPosition.TabStop = False
        Me.GroupBoxPosition.Text = "Position"
        '
        'RadioButtonRoofBottom
        '
        Me.RadioButtonRoofBottom.AutoSize = True
        Me.RadioButtonRoofBottom.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonRoofBottom.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RadioButtonRoofBottom.Name = "RadioButtonRoofBottom"
        Me.RadioButtonRoofBottom.Size = New System.Drawing.Size(117, 17)
        Me.RadioButtonRoofBottom.TabIndex = 1
        Me.RadioButtonRoofBottom.TabStop = True
        Me.RadioButtonRoofBottom.Text = "Place at the bottom"
        Me.RadioButtonRoofBottom.UseVisualStyleBackColor = True
        '
        'RadioButtonRoofTop
        '
        Me.RadioButtonRoofTop.AutoSize = True
        Me.RadioButtonRoofTop.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonRoofTop.Name = "RadioButtonRoofTop"
        Me.RadioButtonRoofTop.Size = New System.Drawing.Size(103, 17)
        Me.RadioButtonRoofTop.TabIndex = 0
        Me.RadioButtonRoofTop.TabStop = True
        Me.RadioButtonRoofTop.Text = "Place on the top"
        Me.RadioButtonRoofTop.UseVisualStyleBackColor = True
        '
        'MuiGroupBoxWrapper3
        '
        Me.MuiGroupBoxWrapper3.AutoSize = True
        Me.MuiGroupBoxWrapper3.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper3.Name = "MuiGroupBoxWrapper3"
        Me.MuiGroupBoxWrapper3.Size = New System.Drawing.Size(63, 13)
        Me.MuiGroupBoxWrapper3.TabIndex = 1
        Me.MuiGroupBoxWrapper3.Text = "MuiGBWr"
        '
        'GroupBoxBeamType
        '
        Me.GroupBoxBeamType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxBeamType.AutoSize = True
        Me.GroupBoxBeamType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.SetColumnSpan(Me.GroupBoxBeamType, 2)
        Me.GroupBoxBeamType.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBoxBeamType.Controls.Add(Me.MuiGroupBoxWrapper1)
        Me.GroupBoxBeamType.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxBeamType.Name = "GroupBoxBeamType"
        Me.GroupBoxBeamType.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxBeamType.Size = New System.Drawing.Size(337, 142)
        Me.GroupBoxBeamType.TabIndex = 48
        Me.GroupBoxBeamType.TabStop = False
        Me.GroupBoxBeamType.Text = "Beam type"
        '
        'MuiGroupBoxWrapper1
        '
        Me.MuiGroupBoxWrapper1.AutoSize = True
        Me.MuiGroupBoxWrapper1.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper1.Name = "MuiGroupBoxWrapper1"
        Me.MuiGroupBoxWrapper1.Size = New System.Drawing.Size(52, 13)
        Me.MuiGroupBoxWrapper1.TabIndex = 45
        Me.MuiGroupBoxWrapper1.Text = "GBWr1"
        '
        'GroupBoxSpacing
        '
        Me.GroupBoxSpacing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSpacing.AutoSize = True
        Me.GroupBoxSpacing.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxSpacing.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBoxSpacing.Controls.Add(Me.MuiGroupBoxWrapper2)
        Me.GroupBoxSpacing.Location = New System.Drawing.Point(3, 151)
        Me.GroupBoxSpacing.Name = "GroupBoxSpacing"
        Me.GroupBoxSpacing.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxSpacing.Size = New System.Drawing.Size(146, 58)
        Me.GroupBoxSpacing.TabIndex = 49
        Me.GroupBoxSpacing.TabStop = False
        Me.GroupBoxSpacing.Text = "Spacing"
        '
        'MuiGroupBoxWrapper2
        '
        Me.MuiGroupBoxWrapper2.AutoSize = True
        Me.MuiGroupBoxWrapper2.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper2.Name = "MuiGroupBoxWrapper2"
        Me.MuiGroupBoxWrapper2.Size = New System.Drawing.Size(63, 13)
        Me.MuiGroupBoxWrapper2.TabIndex = 0
        Me.MuiGroupBoxWrapper2.Text = "MuiGBWr"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanelOkCancel, 0, 2)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel5.MinimumSize = New System.Drawing.Size(300, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(549, 496)
        Me.TableLayoutPanel5.TabIndex = 47
        '
        'FormRafterCreate
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(605, 528)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.Name = "FormRafterCreate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configure Beams"
        Me.TableLayoutPanelOkCancel.ResumeLayout(False)
        Me.TableLayoutPanelOkCancel.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.GroupBoxCutBeamEnds.ResumeLayout(False)
        Me.GroupBoxCutBeamEnds.PerformLayout()
        Me.GroupBoxDirectionOfBeams.ResumeLayout(False)
        Me.GroupBoxDirectionOfBeams.PerformLayout()
        Me.GroupBoxZDirJustifOfBeams.ResumeLayout(False)
        Me.GroupBoxZDirJustifOfBeams.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.GroupBoxPosition.ResumeLayout(False)
        Me.GroupBoxPosition.PerformLayout()
        Me.GroupBoxBeamType.ResumeLayout(False)
        Me.GroupBoxBeamType.PerformLayout()
        Me.GroupBoxSpacing.ResumeLayout(False)
        Me.GroupBoxSpacing.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanelOkCancel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents ComboBoxBeam As Tallenex.Gui.Forms.GuiComboImageBox
    Friend WithEvents TextBoxB As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxH As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCutH As TextBox
    Friend WithEvents TextBoxSpacing As TextBox
    Friend WithEvents LabelSpacing As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelEndType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonDirectionSlope As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonDirectionHorizontal As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents CheckBoxCutBeamEnds As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCutH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents RadioButtonRoofBottom As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonRoofTop As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustificationTop As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustificationBottom As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents GroupBoxBeamType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper1 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxSpacing As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper2 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents GroupBoxPosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper3 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxDirectionOfBeams As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper4 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents GroupBoxCutBeamEnds As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper6 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxZDirJustifOfBeams As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper5 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents LabelBeamType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamType As ComboBox
End Class
End Namespace
