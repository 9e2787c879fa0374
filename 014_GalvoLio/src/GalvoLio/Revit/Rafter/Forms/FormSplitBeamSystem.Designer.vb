Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormSplitBeamSystem
    Inherits Tallenex.Mui.Forms.MuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Private components As ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSplitBeamSystem))
        Me.TableLayoutPanelOkCancel = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxOffsetLeft = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxOffsetRight = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelSpacing = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxOffsetLeft = New Tallenex.Mui.Forms.MuiCheckBox()
        Me.CheckBoxOffsetRight = New Tallenex.Mui.Forms.MuiCheckBox()
        Me.LabelSpaceInTheMiddle = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxMiddle = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxInsertMiddleBeam = New Tallenex.Mui.Forms.MuiCheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonPickOffsetLeft = New Tallenex.Mui.Forms.MuiButton()
        Me.RadioButtonPickOffsetLeftAlignLeft = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonPickOffsetLeftAlignMiddle = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.LabelOffsetLeftAlign = New Tallenex.Mui.Forms.MuiLabel()
        Me.RadioButtonPickOffsetLeftAlignRight = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonPickOffsetRight = New Tallenex.Mui.Forms.MuiButton()
        Me.RadioButtonPickOffsetRightAlignLeft = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonPickOffsetRightAlignMiddle = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonPickOffsetRightAlignRight = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.LabelOffsetRightAlign = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxBeamPositioning = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanelOkCancel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBoxBeamPositioning.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelOkCancel
        '
        Me.TableLayoutPanelOkCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanelOkCancel.AutoSize = True
        Me.TableLayoutPanelOkCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelOkCancel.ColumnCount = 2
        Me.TableLayoutPanelOkCancel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelOkCancel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelOkCancel.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanelOkCancel.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanelOkCancel.Location = New System.Drawing.Point(279, 234)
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
        'ImageListBeams
        '
        Me.ImageListBeams.ImageStream = CType(resources.GetObject("ImageListBeams.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeams.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeams.Images.SetKeyName(0, "beam_end_cropped_dz_merged2_resized0.png")
        Me.ImageListBeams.Images.SetKeyName(1, "beam_end_cropped_dz_merged2_resized1.png")
        Me.ImageListBeams.Images.SetKeyName(2, "beam_end_cropped_dz_merged2_resized2.png")
        '
        'TextBoxOffsetLeft
        '
        Me.TextBoxOffsetLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOffsetLeft.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOffsetLeft.GuiHardMetricMin = 0.0R
        Me.TextBoxOffsetLeft.GuiImperialMin = 0.0R
        Me.TextBoxOffsetLeft.GuiMetricMin = 0.0R
        Me.TextBoxOffsetLeft.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOffsetLeft.GuiValue = 0.0R
        Me.TextBoxOffsetLeft.Location = New System.Drawing.Point(180, 52)
        Me.TextBoxOffsetLeft.Name = "TextBoxOffsetLeft"
        Me.TextBoxOffsetLeft.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxOffsetLeft.TabIndex = 2
        Me.TextBoxOffsetLeft.Text = "0.000"
        '
        'TextBoxOffsetRight
        '
        Me.TextBoxOffsetRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOffsetRight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOffsetRight.GuiHardMetricMin = 0.0R
        Me.TextBoxOffsetRight.GuiImperialMin = 0.0R
        Me.TextBoxOffsetRight.GuiMetricMin = 0.0R
        Me.TextBoxOffsetRight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOffsetRight.GuiValue = 0.0R
        Me.TextBoxOffsetRight.Location = New System.Drawing.Point(180, 148)
        Me.TextBoxOffsetRight.Name = "TextBoxOffsetRight"
        Me.TextBoxOffsetRight.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxOffsetRight.TabIndex = 4
        Me.TextBoxOffsetRight.Text = "0.000"
        '
        'LabelSpacing
        '
        Me.LabelSpacing.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelSpacing.AutoSize = True
        Me.LabelSpacing.Location = New System.Drawing.Point(127, 7)
        Me.LabelSpacing.Name = "LabelSpacing"
        Me.LabelSpacing.Size = New System.Drawing.Size(46, 13)
        Me.LabelSpacing.TabIndex = 8
        Me.LabelSpacing.Text = "Spacing"
        '
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSpacing.GuiHardMetricMin = 0.0R
        Me.TextBoxSpacing.GuiImperialMin = 0.0R
        Me.TextBoxSpacing.GuiMetricMin = 0.0R
        Me.TextBoxSpacing.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSpacing.GuiValue = 0.0R
        Me.TextBoxSpacing.Location = New System.Drawing.Point(180, 4)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxSpacing.TabIndex = 7
        Me.TextBoxSpacing.Text = "0.000"
        '
        'CheckBoxOffsetLeft
        '
        Me.CheckBoxOffsetLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxOffsetLeft.AutoSize = True
        Me.CheckBoxOffsetLeft.Checked = True
        Me.CheckBoxOffsetLeft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOffsetLeft.Location = New System.Drawing.Point(4, 53)
        Me.CheckBoxOffsetLeft.Name = "CheckBoxOffsetLeft"
        Me.CheckBoxOffsetLeft.Size = New System.Drawing.Size(146, 17)
        Me.CheckBoxOffsetLeft.TabIndex = 9
        Me.CheckBoxOffsetLeft.Text = "Define offset from left/top"
        Me.CheckBoxOffsetLeft.UseVisualStyleBackColor = True
        '
        'CheckBoxOffsetRight
        '
        Me.CheckBoxOffsetRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxOffsetRight.AutoSize = True
        Me.CheckBoxOffsetRight.Checked = True
        Me.CheckBoxOffsetRight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOffsetRight.Location = New System.Drawing.Point(4, 149)
        Me.CheckBoxOffsetRight.Name = "CheckBoxOffsetRight"
        Me.CheckBoxOffsetRight.Size = New System.Drawing.Size(169, 17)
        Me.CheckBoxOffsetRight.TabIndex = 10
        Me.CheckBoxOffsetRight.Text = "Define offset from right/bottom"
        Me.CheckBoxOffsetRight.UseVisualStyleBackColor = True
        '
        'LabelSpaceInTheMiddle
        '
        Me.LabelSpaceInTheMiddle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelSpaceInTheMiddle.AutoSize = True
        Me.LabelSpaceInTheMiddle.Location = New System.Drawing.Point(73, 103)
        Me.LabelSpaceInTheMiddle.Name = "LabelSpaceInTheMiddle"
        Me.LabelSpaceInTheMiddle.Size = New System.Drawing.Size(100, 13)
        Me.LabelSpaceInTheMiddle.TabIndex = 11
        Me.LabelSpaceInTheMiddle.Text = "Space in the middle"
        '
        'TextBoxMiddle
        '
        Me.TextBoxMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxMiddle.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxMiddle.GuiHardMetricMin = 0.0R
        Me.TextBoxMiddle.GuiImperialMin = 0.0R
        Me.TextBoxMiddle.GuiMetricMin = 0.0R
        Me.TextBoxMiddle.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxMiddle.GuiValue = 0.0R
        Me.TextBoxMiddle.Location = New System.Drawing.Point(180, 100)
        Me.TextBoxMiddle.Name = "TextBoxMiddle"
        Me.TextBoxMiddle.ReadOnly = True
        Me.TextBoxMiddle.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxMiddle.TabIndex = 12
        Me.TextBoxMiddle.Text = "0.000"
        '
        'CheckBoxInsertMiddleBeam
        '
        Me.CheckBoxInsertMiddleBeam.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxInsertMiddleBeam.AutoSize = True
        Me.CheckBoxInsertMiddleBeam.Location = New System.Drawing.Point(237, 101)
        Me.CheckBoxInsertMiddleBeam.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.CheckBoxInsertMiddleBeam.Name = "CheckBoxInsertMiddleBeam"
        Me.CheckBoxInsertMiddleBeam.Size = New System.Drawing.Size(114, 17)
        Me.CheckBoxInsertMiddleBeam.TabIndex = 49
        Me.CheckBoxInsertMiddleBeam.Text = "Insert middle beam"
        Me.CheckBoxInsertMiddleBeam.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSpacing, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxSpacing, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxOffsetLeft, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxOffsetLeft, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSpaceInTheMiddle, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxMiddle, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxInsertMiddleBeam, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxOffsetRight, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxOffsetRight, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 2, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(416, 193)
        Me.TableLayoutPanel2.TabIndex = 51
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonPickOffsetLeft, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonPickOffsetLeftAlignLeft, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonPickOffsetLeftAlignMiddle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelOffsetLeftAlign, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonPickOffsetLeftAlignRight, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(237, 31)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(175, 62)
        Me.TableLayoutPanel1.TabIndex = 52
        '
        'ButtonPickOffsetLeft
        '
        Me.ButtonPickOffsetLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPickOffsetLeft.AutoSize = True
        Me.ButtonPickOffsetLeft.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.ButtonPickOffsetLeft, 3)
        Me.ButtonPickOffsetLeft.Location = New System.Drawing.Point(3, 39)
        Me.ButtonPickOffsetLeft.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonPickOffsetLeft.MuiName = "ButtonPickOffset"
        Me.ButtonPickOffsetLeft.Name = "ButtonPickOffsetLeft"
        Me.ButtonPickOffsetLeft.Size = New System.Drawing.Size(124, 20)
        Me.ButtonPickOffsetLeft.TabIndex = 69
        Me.ButtonPickOffsetLeft.Text = "Pick framing member..."
        Me.ButtonPickOffsetLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonPickOffsetLeftAlignLeft
        '
        Me.RadioButtonPickOffsetLeftAlignLeft.AutoSize = True
        Me.RadioButtonPickOffsetLeftAlignLeft.Location = New System.Drawing.Point(3, 16)
        Me.RadioButtonPickOffsetLeftAlignLeft.MuiName = "RadioButtonPickOffsetAlignLeft"
        Me.RadioButtonPickOffsetLeftAlignLeft.Name = "RadioButtonPickOffsetLeftAlignLeft"
        Me.RadioButtonPickOffsetLeftAlignLeft.Size = New System.Drawing.Size(43, 17)
        Me.RadioButtonPickOffsetLeftAlignLeft.TabIndex = 70
        Me.RadioButtonPickOffsetLeftAlignLeft.TabStop = True
        Me.RadioButtonPickOffsetLeftAlignLeft.Text = "Left"
        Me.RadioButtonPickOffsetLeftAlignLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonPickOffsetLeftAlignMiddle
        '
        Me.RadioButtonPickOffsetLeftAlignMiddle.AutoSize = True
        Me.RadioButtonPickOffsetLeftAlignMiddle.Location = New System.Drawing.Point(52, 16)
        Me.RadioButtonPickOffsetLeftAlignMiddle.MuiName = "RadioButtonPickOffsetAlignMiddle"
        Me.RadioButtonPickOffsetLeftAlignMiddle.Name = "RadioButtonPickOffsetLeftAlignMiddle"
        Me.RadioButtonPickOffsetLeftAlignMiddle.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonPickOffsetLeftAlignMiddle.TabIndex = 71
        Me.RadioButtonPickOffsetLeftAlignMiddle.TabStop = True
        Me.RadioButtonPickOffsetLeftAlignMiddle.Text = "Middle"
        Me.RadioButtonPickOffsetLeftAlignMiddle.UseVisualStyleBackColor = True
        '
        'LabelOffsetLeftAlign
        '
        Me.LabelOffsetLeftAlign.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelOffsetLeftAlign, 3)
        Me.LabelOffsetLeftAlign.Location = New System.Drawing.Point(3, 0)
        Me.LabelOffsetLeftAlign.MuiName = "LabelOffsetAlign"
        Me.LabelOffsetLeftAlign.Name = "LabelOffsetLeftAlign"
        Me.LabelOffsetLeftAlign.Size = New System.Drawing.Size(169, 13)
        Me.LabelOffsetLeftAlign.TabIndex = 73
        Me.LabelOffsetLeftAlign.Text = "Align beams with selected element"
        '
        'RadioButtonPickOffsetLeftAlignRight
        '
        Me.RadioButtonPickOffsetLeftAlignRight.AutoSize = True
        Me.RadioButtonPickOffsetLeftAlignRight.Location = New System.Drawing.Point(114, 16)
        Me.RadioButtonPickOffsetLeftAlignRight.MuiName = "RadioButtonPickOffsetAlignRight"
        Me.RadioButtonPickOffsetLeftAlignRight.Name = "RadioButtonPickOffsetLeftAlignRight"
        Me.RadioButtonPickOffsetLeftAlignRight.Size = New System.Drawing.Size(50, 17)
        Me.RadioButtonPickOffsetLeftAlignRight.TabIndex = 72
        Me.RadioButtonPickOffsetLeftAlignRight.TabStop = True
        Me.RadioButtonPickOffsetLeftAlignRight.Text = "Right"
        Me.RadioButtonPickOffsetLeftAlignRight.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonPickOffsetRight, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonPickOffsetRightAlignLeft, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonPickOffsetRightAlignMiddle, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonPickOffsetRightAlignRight, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelOffsetRightAlign, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(237, 127)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(175, 62)
        Me.TableLayoutPanel4.TabIndex = 53
        '
        'ButtonPickOffsetRight
        '
        Me.ButtonPickOffsetRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPickOffsetRight.AutoSize = True
        Me.ButtonPickOffsetRight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.SetColumnSpan(Me.ButtonPickOffsetRight, 3)
        Me.ButtonPickOffsetRight.Location = New System.Drawing.Point(3, 39)
        Me.ButtonPickOffsetRight.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonPickOffsetRight.MuiName = "ButtonPickOffset"
        Me.ButtonPickOffsetRight.Name = "ButtonPickOffsetRight"
        Me.ButtonPickOffsetRight.Size = New System.Drawing.Size(124, 20)
        Me.ButtonPickOffsetRight.TabIndex = 69
        Me.ButtonPickOffsetRight.Text = "Pick framing member..."
        Me.ButtonPickOffsetRight.UseVisualStyleBackColor = True
        '
        'RadioButtonPickOffsetRightAlignLeft
        '
        Me.RadioButtonPickOffsetRightAlignLeft.AutoSize = True
        Me.RadioButtonPickOffsetRightAlignLeft.Location = New System.Drawing.Point(3, 16)
        Me.RadioButtonPickOffsetRightAlignLeft.MuiName = "RadioButtonPickOffsetAlignLeft"
        Me.RadioButtonPickOffsetRightAlignLeft.Name = "RadioButtonPickOffsetRightAlignLeft"
        Me.RadioButtonPickOffsetRightAlignLeft.Size = New System.Drawing.Size(43, 17)
        Me.RadioButtonPickOffsetRightAlignLeft.TabIndex = 70
        Me.RadioButtonPickOffsetRightAlignLeft.TabStop = True
        Me.RadioButtonPickOffsetRightAlignLeft.Text = "Left"
        Me.RadioButtonPickOffsetRightAlignLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonPickOffsetRightAlignMiddle
        '
        Me.RadioButtonPickOffsetRightAlignMiddle.AutoSize = True
        Me.RadioButtonPickOffsetRightAlignMiddle.Location = New System.Drawing.Point(52, 16)
        Me.RadioButtonPickOffsetRightAlignMiddle.MuiName = "RadioButtonPickOffsetAlignMiddle"
        Me.RadioButtonPickOffsetRightAlignMiddle.Name = "RadioButtonPickOffsetRightAlignMiddle"
        Me.RadioButtonPickOffsetRightAlignMiddle.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonPickOffsetRightAlignMiddle.TabIndex = 71
        Me.RadioButtonPickOffsetRightAlignMiddle.TabStop = True
        Me.RadioButtonPickOffsetRightAlignMiddle.Text = "Middle"
        Me.RadioButtonPickOffsetRightAlignMiddle.UseVisualStyleBackColor = True
        '
        'RadioButtonPickOffsetRightAlignRight
        '
        Me.RadioButtonPickOffsetRightAlignRight.AutoSize = True
        Me.RadioButtonPickOffsetRightAlignRight.Location = New System.Drawing.Point(114, 16)
        Me.RadioButtonPickOffsetRightAlignRight.MuiName = "RadioButtonPickOffsetAlignRight"
        Me.RadioButtonPickOffsetRightAlignRight.Name = "RadioButtonPickOffsetRightAlignRight"
        Me.RadioButtonPickOffsetRightAlignRight.Size = New System.Drawing.Size(50, 17)
        Me.RadioButtonPickOffsetRightAlignRight.TabIndex = 72
        Me.RadioButtonPickOffsetRightAlignRight.TabStop = True
        Me.RadioButtonPickOffsetRightAlignRight.Text = "Right"
        Me.RadioButtonPickOffsetRightAlignRight.UseVisualStyleBackColor = True
        '
        'LabelOffsetRightAlign
        '
        Me.LabelOffsetRightAlign.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.LabelOffsetRightAlign, 3)
        Me.LabelOffsetRightAlign.Location = New System.Drawing.Point(3, 0)
        Me.LabelOffsetRightAlign.MuiName = "LabelOffsetAlign"
        Me.LabelOffsetRightAlign.Name = "LabelOffsetRightAlign"
        Me.LabelOffsetRightAlign.Size = New System.Drawing.Size(169, 13)
        Me.LabelOffsetRightAlign.TabIndex = 73
        Me.LabelOffsetRightAlign.Text = "Align beams with selected element"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanelOkCancel, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxBeamPositioning, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel3.MinimumSize = New System.Drawing.Size(300, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(434, 266)
        Me.TableLayoutPanel3.TabIndex = 52
        '
        'GroupBoxBeamPositioning
        '
        Me.GroupBoxBeamPositioning.AutoSize = True
        Me.GroupBoxBeamPositioning.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxBeamPositioning.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBoxBeamPositioning.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxBeamPositioning.Name = "GroupBoxBeamPositioning"
        Me.GroupBoxBeamPositioning.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxBeamPositioning.Size = New System.Drawing.Size(428, 225)
        Me.GroupBoxBeamPositioning.TabIndex = 49
        Me.GroupBoxBeamPositioning.TabStop = False
        Me.GroupBoxBeamPositioning.Text = "Define new beam positioning:"
        '
        'FormSplitBeamSystem
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(535, 332)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(25, 25)
        Me.MuiResource = "&Forms"
        Me.Name = "FormSplitBeamSystem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Split Beam System"
        Me.TableLayoutPanelOkCancel.ResumeLayout(False)
        Me.TableLayoutPanelOkCancel.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBoxBeamPositioning.ResumeLayout(False)
        Me.GroupBoxBeamPositioning.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanelOkCancel As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents TextBoxOffsetLeft As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOffsetRight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelSpacing As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxSpacing As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOffsetLeft As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents CheckBoxOffsetRight As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents LabelSpaceInTheMiddle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxMiddle As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxInsertMiddleBeam As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents RadioButtonPickOffsetLeftAlignLeft As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonPickOffsetLeftAlignMiddle As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonPickOffsetLeftAlignRight As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents ButtonPickOffsetLeft As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents GroupBoxBeamPositioning As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents LabelOffsetLeftAlign As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents ButtonPickOffsetRight As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents RadioButtonPickOffsetRightAlignLeft As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonPickOffsetRightAlignMiddle As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonPickOffsetRightAlignRight As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelOffsetRightAlign As Tallenex.Mui.Forms.MuiLabel
End Class
End Namespace
