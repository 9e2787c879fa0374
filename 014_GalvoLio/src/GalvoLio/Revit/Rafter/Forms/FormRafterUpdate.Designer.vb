Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRafterUpdate
    Inherits Tallenex.Mui.Forms.MuiForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRafterUpdate))
        Me.TableLayoutPanelOkCancel = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.ComboBoxBeam = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.RadioApplyToAll = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioDoNotApplyToAll = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.LabelEndType = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelMainConfig = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxUpdateMode = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxCutBeamEnds = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.CheckBoxCutBeamEnds = New Tallenex.Mui.Forms.MuiCheckBox()
        Me.MuiGroupBoxWrapper6 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxZDirJustifOfBeams = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.RadioButtonJustificationTop = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonJustificationBottom = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.MuiGroupBoxWrapper5 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxBeamType = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxB = New System.Windows.Forms.TextBox()
        Me.LabelH = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxH = New System.Windows.Forms.TextBox()
        Me.LabelCutH = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxCutH = New System.Windows.Forms.TextBox()
        Me.LabelBeamType = New Tallenex.Mui.Forms.MuiLabel()
        Me.ComboBoxBeamType = New System.Windows.Forms.ComboBox()
        Me.MuiGroupBoxWrapper1 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanelOkCancel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanelMainConfig.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBoxUpdateMode.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.GroupBoxCutBeamEnds.SuspendLayout()
        Me.GroupBoxZDirJustifOfBeams.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBoxBeamType.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanelOkCancel.Location = New System.Drawing.Point(194, 545)
        Me.TableLayoutPanelOkCancel.Name = "TableLayoutPanelOkCancel"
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
        'ImageListBeams
        '
        Me.ImageListBeams.ImageStream = CType(resources.GetObject("ImageListBeams.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeams.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeams.Images.SetKeyName(0, "beam_end_cropped_dz_merged2_resized0.png")
        Me.ImageListBeams.Images.SetKeyName(1, "beam_end_cropped_dz_merged2_resized0-1.png")
        Me.ImageListBeams.Images.SetKeyName(2, "beam_end_cropped_dz_merged2_resized1.png")
        Me.ImageListBeams.Images.SetKeyName(3, "beam_end_cropped_dz_merged2_resized2.png")
        '
        'RadioApplyToAll
        '
        Me.RadioApplyToAll.AutoSize = True
        Me.RadioApplyToAll.Location = New System.Drawing.Point(6, 19)
        Me.RadioApplyToAll.Name = "RadioApplyToAll"
        Me.RadioApplyToAll.Size = New System.Drawing.Size(269, 17)
        Me.RadioApplyToAll.TabIndex = 35
        Me.RadioApplyToAll.Text = "Apply this configuration to all selected rafter systems"
        Me.RadioApplyToAll.UseVisualStyleBackColor = True
        '
        'RadioDoNotApplyToAll
        '
        Me.RadioDoNotApplyToAll.AutoSize = True
        Me.RadioDoNotApplyToAll.Checked = True
        Me.RadioDoNotApplyToAll.Location = New System.Drawing.Point(6, 42)
        Me.RadioDoNotApplyToAll.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RadioDoNotApplyToAll.Name = "RadioDoNotApplyToAll"
        Me.RadioDoNotApplyToAll.Size = New System.Drawing.Size(266, 17)
        Me.RadioDoNotApplyToAll.TabIndex = 36
        Me.RadioDoNotApplyToAll.TabStop = True
        Me.RadioDoNotApplyToAll.Text = "Do not change configuration of other rafter systems"
        Me.RadioDoNotApplyToAll.UseVisualStyleBackColor = True
        '
        'LabelEndType
        '
        Me.LabelEndType.AutoSize = True
        Me.LabelEndType.Location = New System.Drawing.Point(3, 0)
        Me.LabelEndType.MuiFormat = "{0}:"
        Me.LabelEndType.Name = "LabelEndType"
        Me.LabelEndType.Size = New System.Drawing.Size(170, 13)
        Me.LabelEndType.TabIndex = 37
        Me.LabelEndType.Text = "End type for non-horizontal beams:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.LabelEndType, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxBeam, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(343, 153)
        Me.TableLayoutPanel2.TabIndex = 41
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanelMainConfig, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanelOkCancel, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel3.MinimumSize = New System.Drawing.Size(300, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(349, 577)
        Me.TableLayoutPanel3.TabIndex = 45
        '
        'TableLayoutPanelMainConfig
        '
        Me.TableLayoutPanelMainConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelMainConfig.AutoSize = True
        Me.TableLayoutPanelMainConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelMainConfig.ColumnCount = 1
        Me.TableLayoutPanelMainConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelMainConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelMainConfig.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanelMainConfig.Controls.Add(Me.TableLayoutPanel7, 0, 0)
        Me.TableLayoutPanelMainConfig.Location = New System.Drawing.Point(3, 316)
        Me.TableLayoutPanelMainConfig.Name = "TableLayoutPanelMainConfig"
        Me.TableLayoutPanelMainConfig.RowCount = 2
        Me.TableLayoutPanelMainConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMainConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMainConfig.Size = New System.Drawing.Size(343, 223)
        Me.TableLayoutPanelMainConfig.TabIndex = 46
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBoxUpdateMode, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 142)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(337, 78)
        Me.TableLayoutPanel4.TabIndex = 46
        '
        'GroupBoxUpdateMode
        '
        Me.GroupBoxUpdateMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxUpdateMode.AutoSize = True
        Me.GroupBoxUpdateMode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxUpdateMode.Controls.Add(Me.RadioDoNotApplyToAll)
        Me.GroupBoxUpdateMode.Controls.Add(Me.RadioApplyToAll)
        Me.GroupBoxUpdateMode.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxUpdateMode.Name = "GroupBoxUpdateMode"
        Me.GroupBoxUpdateMode.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxUpdateMode.Size = New System.Drawing.Size(331, 72)
        Me.GroupBoxUpdateMode.TabIndex = 46
        Me.GroupBoxUpdateMode.TabStop = False
        Me.GroupBoxUpdateMode.Text = "Update mode"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxCutBeamEnds, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxZDirJustifOfBeams, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(337, 133)
        Me.TableLayoutPanel7.TabIndex = 50
        '
        'GroupBoxCutBeamEnds
        '
        Me.GroupBoxCutBeamEnds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxCutBeamEnds.AutoSize = True
        Me.GroupBoxCutBeamEnds.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxCutBeamEnds.Controls.Add(Me.CheckBoxCutBeamEnds)
        Me.GroupBoxCutBeamEnds.Controls.Add(Me.MuiGroupBoxWrapper6)
        Me.GroupBoxCutBeamEnds.Location = New System.Drawing.Point(3, 81)
        Me.GroupBoxCutBeamEnds.Name = "GroupBoxCutBeamEnds"
        Me.GroupBoxCutBeamEnds.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxCutBeamEnds.Size = New System.Drawing.Size(331, 49)
        Me.GroupBoxCutBeamEnds.TabIndex = 51
        Me.GroupBoxCutBeamEnds.TabStop = False
        Me.GroupBoxCutBeamEnds.Text = "Cut beam ends"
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
        'MuiGroupBoxWrapper6
        '
        Me.MuiGroupBoxWrapper6.AutoSize = True
        Me.MuiGroupBoxWrapper6.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper6.Name = "MuiGroupBoxWrapper6"
        Me.MuiGroupBoxWrapper6.Size = New System.Drawing.Size(128, 13)
        Me.MuiGroupBoxWrapper6.TabIndex = 0
        Me.MuiGroupBoxWrapper6.Text = "MuiGroupBoxWrapper6"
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
        Me.GroupBoxZDirJustifOfBeams.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxZDirJustifOfBeams.Name = "GroupBoxZDirJustifOfBeams"
        Me.GroupBoxZDirJustifOfBeams.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxZDirJustifOfBeams.Size = New System.Drawing.Size(331, 72)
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
        Me.MuiGroupBoxWrapper5.Size = New System.Drawing.Size(128, 13)
        Me.MuiGroupBoxWrapper5.TabIndex = 0
        Me.MuiGroupBoxWrapper5.Text = "MuiGroupBoxWrapper5"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBoxBeamType, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 162)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(343, 148)
        Me.TableLayoutPanel6.TabIndex = 51
        '
        'GroupBoxBeamType
        '
        Me.GroupBoxBeamType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxBeamType.AutoSize = True
        Me.GroupBoxBeamType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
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
        'TextBoxCutH
        '
        Me.TextBoxCutH.Location = New System.Drawing.Point(72, 87)
        Me.TextBoxCutH.Name = "TextBoxCutH"
        Me.TextBoxCutH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxCutH.TabIndex = 4
        Me.TextBoxCutH.Text = "000,00"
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
        Me.ComboBoxBeamType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamType.FormattingEnabled = True
        Me.ComboBoxBeamType.Location = New System.Drawing.Point(72, 3)
        Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
        Me.ComboBoxBeamType.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxBeamType.TabIndex = 23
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
        'FormRafterUpdate
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(391, 615)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.Name = "FormRafterUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configure Beams"
        Me.TableLayoutPanelOkCancel.ResumeLayout(False)
        Me.TableLayoutPanelOkCancel.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanelMainConfig.ResumeLayout(False)
        Me.TableLayoutPanelMainConfig.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.GroupBoxUpdateMode.ResumeLayout(False)
        Me.GroupBoxUpdateMode.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.GroupBoxCutBeamEnds.ResumeLayout(False)
        Me.GroupBoxCutBeamEnds.PerformLayout()
        Me.GroupBoxZDirJustifOfBeams.ResumeLayout(False)
        Me.GroupBoxZDirJustifOfBeams.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.GroupBoxBeamType.ResumeLayout(False)
        Me.GroupBoxBeamType.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanelOkCancel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBoxBeam As Tallenex.Gui.Forms.GuiComboImageBox
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents RadioApplyToAll As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioDoNotApplyToAll As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelEndType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanelMainConfig As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents GroupBoxCutBeamEnds As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents CheckBoxCutBeamEnds As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents MuiGroupBoxWrapper6 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxZDirJustifOfBeams As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonJustificationTop As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustificationBottom As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents MuiGroupBoxWrapper5 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents GroupBoxBeamType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxB As TextBox
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxH As TextBox
    Friend WithEvents LabelCutH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxCutH As TextBox
    Friend WithEvents MuiGroupBoxWrapper1 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxUpdateMode As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents LabelBeamType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamType As ComboBox
End Class
End Namespace
