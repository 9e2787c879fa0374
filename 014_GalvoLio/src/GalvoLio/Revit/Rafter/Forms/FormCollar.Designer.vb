Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCollar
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCollar))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.ImageListConnections = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxConnection = New Tallenex.Gui.Forms.GuiComboImageBox()
        Me.TextBoxB = New System.Windows.Forms.TextBox()
        Me.TextBoxH = New System.Windows.Forms.TextBox()
        Me.TextBoxHFromTop = New System.Windows.Forms.TextBox()
        Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelH = New Tallenex.Mui.Forms.MuiLabel()
        Me.RadioButtonHFromTop = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonHFromLevel = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.TextBoxHFromLevel = New System.Windows.Forms.TextBox()
        Me.ComboBoxLevels = New System.Windows.Forms.ComboBox()
        Me.LabelRidgeElevation = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCalculatedLimits = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCalculatedLimitsNote = New Tallenex.Mui.Forms.MuiLabel()
        Me.GroupBoxDimensions = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBoxBeamType = New System.Windows.Forms.ComboBox()
        Me.LabelBeamType = New Tallenex.Mui.Forms.MuiLabel()
        Me.MuiGroupBoxWrapperDimensions = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxPosition = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonPickBeamZ = New Tallenex.Mui.Forms.MuiButton()
        Me.LabelVerticalDistance = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonGirderTop = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonGirderBottom = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.TextBoxHFromGirder = New System.Windows.Forms.TextBox()
        Me.RadioButtonHFromGirder = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonPickGirder = New Tallenex.Mui.Forms.MuiButton()
        Me.LabelGirderBeamDimensions = New Tallenex.Mui.Forms.MuiLabel()
        Me.MuiGroupBoxWrapper3 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxPickSourceBeam = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelSourceBeamSelected = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelSourceBeamDimensions = New Tallenex.Mui.Forms.MuiLabel()
        Me.ButtonPickRafterBeam = New Tallenex.Mui.Forms.MuiButton()
        Me.MuiGroupBoxWrapper1 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.GroupBoxConnectionType = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.MuiGroupBoxWrapper2 = New Tallenex.Mui.Forms.MuiGroupBoxWrapper()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxEndCuts = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxVerticalCut = New Tallenex.Mui.Forms.MuiCheckBox()
        Me.TextBoxVerticalCutDistance = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxToGirderBottom = New System.Windows.Forms.PictureBox()
        Me.PictureBoxToGirderTop = New System.Windows.Forms.PictureBox()
        Me.PictureBoxGirderBottom = New System.Windows.Forms.PictureBox()
        Me.PictureBoxGirderTop = New System.Windows.Forms.PictureBox()
        Me.PictureBoxLevel = New System.Windows.Forms.PictureBox()
        Me.PictureBoxTop = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout
        Me.GroupBoxDimensions.SuspendLayout
        Me.TableLayoutPanel3.SuspendLayout
        Me.GroupBoxPosition.SuspendLayout
        Me.TableLayoutPanel4.SuspendLayout
        Me.TableLayoutPanel11.SuspendLayout
        Me.TableLayoutPanel7.SuspendLayout
        Me.TableLayoutPanel9.SuspendLayout
        Me.GroupBoxPickSourceBeam.SuspendLayout
        Me.TableLayoutPanel10.SuspendLayout
        Me.GroupBoxConnectionType.SuspendLayout
        Me.TableLayoutPanel2.SuspendLayout
        Me.GroupBoxEndCuts.SuspendLayout
        Me.TableLayoutPanel8.SuspendLayout
        Me.Panel2.SuspendLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TableLayoutPanel5.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.PictureBoxToGirderBottom,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBoxToGirderTop,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBoxGirderBottom,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBoxGirderTop,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBoxLevel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBoxTop,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TableLayoutPanel6.SuspendLayout
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = true
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(567, 643)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = true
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
        Me.ButtonCancel.AutoSize = true
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(79, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.ButtonCancel.TabIndex = 8
        Me.ButtonCancel.Text = "Cancel"
        '
        'ImageListConnections
        '
        Me.ImageListConnections.ImageStream = CType(resources.GetObject("ImageListConnections.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageListConnections.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListConnections.Images.SetKeyName(0, "collar_beam_single.png")
        Me.ImageListConnections.Images.SetKeyName(1, "collar_beam_left.png")
        Me.ImageListConnections.Images.SetKeyName(2, "collar_beam_right.png")
        Me.ImageListConnections.Images.SetKeyName(3, "collar_beam_double.png")
        '
        'ComboBoxConnection
        '
        Me.ComboBoxConnection.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxConnection.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxConnection.GuiImageList = Me.ImageListConnections
        Me.ComboBoxConnection.ItemHeight = 124
        Me.ComboBoxConnection.Location = New System.Drawing.Point(8, 21)
        Me.ComboBoxConnection.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxConnection.MaxDropDownItems = 3
        Me.ComboBoxConnection.Name = "ComboBoxConnection"
        Me.ComboBoxConnection.Size = New System.Drawing.Size(126, 130)
        Me.ComboBoxConnection.TabIndex = 1
        '
        'TextBoxB
        '
        Me.TextBoxB.Enabled = false
        Me.TextBoxB.Location = New System.Drawing.Point(72, 30)
        Me.TextBoxB.Name = "TextBoxB"
        Me.TextBoxB.ReadOnly = true
        Me.TextBoxB.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxB.TabIndex = 2
        Me.TextBoxB.Text = "100,00"
        '
        'TextBoxH
        '
        Me.TextBoxH.Enabled = false
        Me.TextBoxH.Location = New System.Drawing.Point(72, 56)
        Me.TextBoxH.Name = "TextBoxH"
        Me.TextBoxH.ReadOnly = true
        Me.TextBoxH.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxH.TabIndex = 3
        Me.TextBoxH.Text = "300,00"
        '
        'TextBoxHFromTop
        '
        Me.TextBoxHFromTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxHFromTop.Location = New System.Drawing.Point(60, 22)
        Me.TextBoxHFromTop.Name = "TextBoxHFromTop"
        Me.TextBoxHFromTop.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxHFromTop.TabIndex = 4
        Me.TextBoxHFromTop.Text = "1500,00"
        '
        'LabelB
        '
        Me.LabelB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelB.AutoSize = true
        Me.LabelB.Location = New System.Drawing.Point(53, 33)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(13, 13)
        Me.LabelB.TabIndex = 20
        Me.LabelB.Text = "b"
        '
        'LabelH
        '
        Me.LabelH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelH.AutoSize = true
        Me.LabelH.Location = New System.Drawing.Point(3, 59)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(63, 13)
        Me.LabelH.TabIndex = 21
        Me.LabelH.Text = "Depth (h, d)"
        '
        'RadioButtonHFromTop
        '
        Me.RadioButtonHFromTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonHFromTop.AutoSize = true
        Me.RadioButtonHFromTop.Checked = true
        Me.RadioButtonHFromTop.Location = New System.Drawing.Point(3, 23)
        Me.RadioButtonHFromTop.Name = "RadioButtonHFromTop"
        Me.RadioButtonHFromTop.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonHFromTop.TabIndex = 33
        Me.RadioButtonHFromTop.TabStop = true
        Me.RadioButtonHFromTop.Text = "ridge"
        Me.RadioButtonHFromTop.UseVisualStyleBackColor = true
        '
        'RadioButtonHFromLevel
        '
        Me.RadioButtonHFromLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonHFromLevel.AutoSize = true
        Me.RadioButtonHFromLevel.Location = New System.Drawing.Point(3, 53)
        Me.RadioButtonHFromLevel.Name = "RadioButtonHFromLevel"
        Me.RadioButtonHFromLevel.Size = New System.Drawing.Size(47, 17)
        Me.RadioButtonHFromLevel.TabIndex = 34
        Me.RadioButtonHFromLevel.TabStop = true
        Me.RadioButtonHFromLevel.Text = "level"
        Me.RadioButtonHFromLevel.UseVisualStyleBackColor = true
        '
        'TextBoxHFromLevel
        '
        Me.TextBoxHFromLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxHFromLevel.Location = New System.Drawing.Point(60, 51)
        Me.TextBoxHFromLevel.Name = "TextBoxHFromLevel"
        Me.TextBoxHFromLevel.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxHFromLevel.TabIndex = 35
        Me.TextBoxHFromLevel.Text = "00,00"
        '
        'ComboBoxLevels
        '
        Me.ComboBoxLevels.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxLevels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLevels.FormattingEnabled = true
        Me.ComboBoxLevels.Location = New System.Drawing.Point(3, 3)
        Me.ComboBoxLevels.Name = "ComboBoxLevels"
        Me.ComboBoxLevels.Size = New System.Drawing.Size(150, 21)
        Me.ComboBoxLevels.TabIndex = 37
        '
        'LabelRidgeElevation
        '
        Me.LabelRidgeElevation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelRidgeElevation.AutoSize = true
        Me.LabelRidgeElevation.Location = New System.Drawing.Point(114, 25)
        Me.LabelRidgeElevation.MuiArg0 = "0.000"
        Me.LabelRidgeElevation.Name = "LabelRidgeElevation"
        Me.LabelRidgeElevation.Size = New System.Drawing.Size(107, 13)
        Me.LabelRidgeElevation.TabIndex = 41
        Me.LabelRidgeElevation.Text = "(Ridge elevation: {0})"
        '
        'LabelCalculatedLimits
        '
        Me.LabelCalculatedLimits.AutoSize = true
        Me.TableLayoutPanel4.SetColumnSpan(Me.LabelCalculatedLimits, 3)
        Me.LabelCalculatedLimits.Location = New System.Drawing.Point(3, 135)
        Me.LabelCalculatedLimits.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.LabelCalculatedLimits.MuiArg0 = "0.000"
        Me.LabelCalculatedLimits.MuiArg1 = "0.000"
        Me.LabelCalculatedLimits.MuiVariant = "FromRidge"
        Me.LabelCalculatedLimits.Name = "LabelCalculatedLimits"
        Me.LabelCalculatedLimits.Size = New System.Drawing.Size(179, 13)
        Me.LabelCalculatedLimits.TabIndex = 42
        Me.LabelCalculatedLimits.Text = "Distance from ridge bounds: {0} - {1}"
        '
        'LabelCalculatedLimitsNote
        '
        Me.LabelCalculatedLimitsNote.AutoSize = true
        Me.TableLayoutPanel4.SetColumnSpan(Me.LabelCalculatedLimitsNote, 3)
        Me.LabelCalculatedLimitsNote.Location = New System.Drawing.Point(3, 151)
        Me.LabelCalculatedLimitsNote.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelCalculatedLimitsNote.Name = "LabelCalculatedLimitsNote"
        Me.LabelCalculatedLimitsNote.Size = New System.Drawing.Size(232, 13)
        Me.LabelCalculatedLimitsNote.TabIndex = 43
        Me.LabelCalculatedLimitsNote.Text = "Limits are calculated by selected source beams."
        '
        'GroupBoxDimensions
        '
        Me.GroupBoxDimensions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBoxDimensions.AutoSize = true
        Me.GroupBoxDimensions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxDimensions.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBoxDimensions.Controls.Add(Me.MuiGroupBoxWrapperDimensions)
        Me.GroupBoxDimensions.Location = New System.Drawing.Point(151, 3)
        Me.GroupBoxDimensions.Name = "GroupBoxDimensions"
        Me.GroupBoxDimensions.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxDimensions.Size = New System.Drawing.Size(337, 114)
        Me.GroupBoxDimensions.TabIndex = 44
        Me.GroupBoxDimensions.TabStop = false
        Me.GroupBoxDimensions.Text = "Beam dimensions"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = true
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxBeamType, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelBeamType, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxB, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelH, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxH, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelB, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(325, 79)
        Me.TableLayoutPanel3.TabIndex = 22
        '
        'ComboBoxBeamType
        '
        Me.ComboBoxBeamType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamType.FormattingEnabled = true
        Me.ComboBoxBeamType.Location = New System.Drawing.Point(72, 3)
        Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
        Me.ComboBoxBeamType.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxBeamType.TabIndex = 21
        '
        'LabelBeamType
        '
        Me.LabelBeamType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelBeamType.AutoSize = true
        Me.LabelBeamType.Location = New System.Drawing.Point(5, 7)
        Me.LabelBeamType.Name = "LabelBeamType"
        Me.LabelBeamType.Size = New System.Drawing.Size(61, 13)
        Me.LabelBeamType.TabIndex = 20
        Me.LabelBeamType.Text = "Beam Type"
        '
        'MuiGroupBoxWrapperDimensions
        '
        Me.MuiGroupBoxWrapperDimensions.AutoSize = true
        Me.MuiGroupBoxWrapperDimensions.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapperDimensions.Name = "MuiGroupBoxWrapperDimensions"
        Me.MuiGroupBoxWrapperDimensions.Size = New System.Drawing.Size(106, 13)
        Me.MuiGroupBoxWrapperDimensions.TabIndex = 0
        Me.MuiGroupBoxWrapperDimensions.Text = "MuiGBWrDimensio"
        '
        'GroupBoxPosition
        '
        Me.GroupBoxPosition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPosition.AutoSize = true
        Me.GroupBoxPosition.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBoxPosition, 2)
        Me.GroupBoxPosition.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBoxPosition.Controls.Add(Me.MuiGroupBoxWrapper3)
        Me.GroupBoxPosition.Location = New System.Drawing.Point(151, 123)
        Me.GroupBoxPosition.Name = "GroupBoxPosition"
        Me.GroupBoxPosition.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxPosition.Size = New System.Drawing.Size(562, 199)
        Me.GroupBoxPosition.TabIndex = 45
        Me.GroupBoxPosition.TabStop = false
        Me.GroupBoxPosition.Text = "Position"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = true
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel11, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelCalculatedLimitsNote, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelCalculatedLimits, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelVerticalDistance, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxHFromGirder, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonHFromGirder, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonHFromLevel, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxHFromLevel, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonHFromTop, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxHFromTop, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelRidgeElevation, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel9, 1, 5)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 9
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(326, 164)
        Me.TableLayoutPanel4.TabIndex = 44
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.AutoSize = true
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel11.Controls.Add(Me.ButtonPickBeamZ, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.ComboBoxLevels, 0, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(114, 48)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(209, 27)
        Me.TableLayoutPanel11.TabIndex = 72
        '
        'ButtonPickBeamZ
        '
        Me.ButtonPickBeamZ.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonPickBeamZ.AutoSize = true
        Me.ButtonPickBeamZ.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPickBeamZ.Location = New System.Drawing.Point(159, 3)
        Me.ButtonPickBeamZ.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonPickBeamZ.Name = "ButtonPickBeamZ"
        Me.ButtonPickBeamZ.Size = New System.Drawing.Size(47, 20)
        Me.ButtonPickBeamZ.TabIndex = 59
        Me.ButtonPickBeamZ.Text = "Pick..."
        Me.ButtonPickBeamZ.UseVisualStyleBackColor = true
        '
        'LabelVerticalDistance
        '
        Me.LabelVerticalDistance.AutoSize = true
        Me.TableLayoutPanel4.SetColumnSpan(Me.LabelVerticalDistance, 3)
        Me.LabelVerticalDistance.Location = New System.Drawing.Point(3, 3)
        Me.LabelVerticalDistance.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelVerticalDistance.Name = "LabelVerticalDistance"
        Me.LabelVerticalDistance.Size = New System.Drawing.Size(111, 13)
        Me.LabelVerticalDistance.TabIndex = 40
        Me.LabelVerticalDistance.Text = "Vertical distance from:"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel7.AutoSize = true
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel7.Controls.Add(Me.RadioButtonGirderTop, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.RadioButtonGirderBottom, 1, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(111, 79)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(157, 23)
        Me.TableLayoutPanel7.TabIndex = 43
        '
        'RadioButtonGirderTop
        '
        Me.RadioButtonGirderTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonGirderTop.AutoSize = true
        Me.RadioButtonGirderTop.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonGirderTop.Name = "RadioButtonGirderTop"
        Me.RadioButtonGirderTop.Size = New System.Drawing.Size(64, 17)
        Me.RadioButtonGirderTop.TabIndex = 0
        Me.RadioButtonGirderTop.TabStop = true
        Me.RadioButtonGirderTop.Text = "top face"
        Me.RadioButtonGirderTop.UseVisualStyleBackColor = true
        '
        'RadioButtonGirderBottom
        '
        Me.RadioButtonGirderBottom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonGirderBottom.AutoSize = true
        Me.RadioButtonGirderBottom.Location = New System.Drawing.Point(73, 3)
        Me.RadioButtonGirderBottom.Name = "RadioButtonGirderBottom"
        Me.RadioButtonGirderBottom.Size = New System.Drawing.Size(81, 17)
        Me.RadioButtonGirderBottom.TabIndex = 1
        Me.RadioButtonGirderBottom.TabStop = true
        Me.RadioButtonGirderBottom.Text = "bottom face"
        Me.RadioButtonGirderBottom.UseVisualStyleBackColor = true
        '
        'TextBoxHFromGirder
        '
        Me.TextBoxHFromGirder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxHFromGirder.Location = New System.Drawing.Point(60, 81)
        Me.TextBoxHFromGirder.Name = "TextBoxHFromGirder"
        Me.TextBoxHFromGirder.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxHFromGirder.TabIndex = 44
        Me.TextBoxHFromGirder.Text = "00,00"
        '
        'RadioButtonHFromGirder
        '
        Me.RadioButtonHFromGirder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonHFromGirder.AutoSize = true
        Me.RadioButtonHFromGirder.Location = New System.Drawing.Point(3, 82)
        Me.RadioButtonHFromGirder.Name = "RadioButtonHFromGirder"
        Me.RadioButtonHFromGirder.Size = New System.Drawing.Size(51, 17)
        Me.RadioButtonHFromGirder.TabIndex = 42
        Me.RadioButtonHFromGirder.TabStop = true
        Me.RadioButtonHFromGirder.Text = "girder"
        Me.RadioButtonHFromGirder.UseVisualStyleBackColor = true
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = true
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel4.SetColumnSpan(Me.TableLayoutPanel9, 2)
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel9.Controls.Add(Me.ButtonPickGirder, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelGirderBeamDimensions, 1, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(57, 104)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(188, 26)
        Me.TableLayoutPanel9.TabIndex = 72
        '
        'ButtonPickGirder
        '
        Me.ButtonPickGirder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPickGirder.AutoSize = true
        Me.ButtonPickGirder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPickGirder.Location = New System.Drawing.Point(3, 3)
        Me.ButtonPickGirder.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonPickGirder.Name = "ButtonPickGirder"
        Me.ButtonPickGirder.Size = New System.Drawing.Size(76, 20)
        Me.ButtonPickGirder.TabIndex = 72
        Me.ButtonPickGirder.Text = "Pick girder..."
        Me.ButtonPickGirder.UseVisualStyleBackColor = true
        '
        'LabelGirderBeamDimensions
        '
        Me.LabelGirderBeamDimensions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelGirderBeamDimensions.AutoSize = true
        Me.LabelGirderBeamDimensions.Location = New System.Drawing.Point(85, 8)
        Me.LabelGirderBeamDimensions.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelGirderBeamDimensions.Name = "LabelGirderBeamDimensions"
        Me.LabelGirderBeamDimensions.Size = New System.Drawing.Size(100, 13)
        Me.LabelGirderBeamDimensions.TabIndex = 73
        Me.LabelGirderBeamDimensions.Text = "Dimensions: {0}x{1}"
        '
        'MuiGroupBoxWrapper3
        '
        Me.MuiGroupBoxWrapper3.AutoSize = true
        Me.MuiGroupBoxWrapper3.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper3.Name = "MuiGroupBoxWrapper3"
        Me.MuiGroupBoxWrapper3.Size = New System.Drawing.Size(100, 13)
        Me.MuiGroupBoxWrapper3.TabIndex = 45
        Me.MuiGroupBoxWrapper3.Text = "MuiGBWrPosition"
        '
        'GroupBoxPickSourceBeam
        '
        Me.GroupBoxPickSourceBeam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPickSourceBeam.AutoSize = true
        Me.GroupBoxPickSourceBeam.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxPickSourceBeam.Controls.Add(Me.TableLayoutPanel10)
        Me.GroupBoxPickSourceBeam.Controls.Add(Me.ButtonPickRafterBeam)
        Me.GroupBoxPickSourceBeam.Controls.Add(Me.MuiGroupBoxWrapper1)
        Me.GroupBoxPickSourceBeam.Location = New System.Drawing.Point(494, 3)
        Me.GroupBoxPickSourceBeam.Name = "GroupBoxPickSourceBeam"
        Me.GroupBoxPickSourceBeam.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxPickSourceBeam.Size = New System.Drawing.Size(219, 114)
        Me.GroupBoxPickSourceBeam.TabIndex = 67
        Me.GroupBoxPickSourceBeam.TabStop = false
        Me.GroupBoxPickSourceBeam.Text = "Lengthen/Shorten collar beam system"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = true
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelSourceBeamSelected, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LabelSourceBeamDimensions, 0, 1)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(207, 32)
        Me.TableLayoutPanel10.TabIndex = 69
        '
        'LabelSourceBeamSelected
        '
        Me.LabelSourceBeamSelected.AutoSize = true
        Me.LabelSourceBeamSelected.Location = New System.Drawing.Point(3, 3)
        Me.LabelSourceBeamSelected.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelSourceBeamSelected.Name = "LabelSourceBeamSelected"
        Me.LabelSourceBeamSelected.Size = New System.Drawing.Size(201, 13)
        Me.LabelSourceBeamSelected.TabIndex = 66
        Me.LabelSourceBeamSelected.Text = "Source common rafter beam not selected"
        '
        'LabelSourceBeamDimensions
        '
        Me.LabelSourceBeamDimensions.AutoSize = true
        Me.LabelSourceBeamDimensions.Location = New System.Drawing.Point(3, 19)
        Me.LabelSourceBeamDimensions.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LabelSourceBeamDimensions.Name = "LabelSourceBeamDimensions"
        Me.LabelSourceBeamDimensions.Size = New System.Drawing.Size(100, 13)
        Me.LabelSourceBeamDimensions.TabIndex = 67
        Me.LabelSourceBeamDimensions.Text = "Dimensions: {0}x{1}"
        '
        'ButtonPickRafterBeam
        '
        Me.ButtonPickRafterBeam.AutoSize = true
        Me.ButtonPickRafterBeam.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPickRafterBeam.Location = New System.Drawing.Point(34, 59)
        Me.ButtonPickRafterBeam.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.ButtonPickRafterBeam.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonPickRafterBeam.Name = "ButtonPickRafterBeam"
        Me.ButtonPickRafterBeam.Size = New System.Drawing.Size(146, 20)
        Me.ButtonPickRafterBeam.TabIndex = 64
        Me.ButtonPickRafterBeam.Text = "Pick common rafter beam..."
        Me.ButtonPickRafterBeam.UseVisualStyleBackColor = true
        '
        'MuiGroupBoxWrapper1
        '
        Me.MuiGroupBoxWrapper1.AutoSize = true
        Me.MuiGroupBoxWrapper1.Location = New System.Drawing.Point(3, 16)
        Me.MuiGroupBoxWrapper1.Name = "MuiGroupBoxWrapper1"
        Me.MuiGroupBoxWrapper1.Size = New System.Drawing.Size(145, 13)
        Me.MuiGroupBoxWrapper1.TabIndex = 68
        Me.MuiGroupBoxWrapper1.Text = "MuiGBWrPickSourceBeam"
        '
        'GroupBoxConnectionType
        '
        Me.GroupBoxConnectionType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBoxConnectionType.AutoSize = true
        Me.GroupBoxConnectionType.Controls.Add(Me.ComboBoxConnection)
        Me.GroupBoxConnectionType.Controls.Add(Me.MuiGroupBoxWrapper2)
        Me.GroupBoxConnectionType.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxConnectionType.Name = "GroupBoxConnectionType"
        Me.GroupBoxConnectionType.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel2.SetRowSpan(Me.GroupBoxConnectionType, 2)
        Me.GroupBoxConnectionType.Size = New System.Drawing.Size(142, 169)
        Me.GroupBoxConnectionType.TabIndex = 68
        Me.GroupBoxConnectionType.TabStop = false
        Me.GroupBoxConnectionType.Text = "Connection type"
        '
        'MuiGroupBoxWrapper2
        '
        Me.MuiGroupBoxWrapper2.AutoSize = true
        Me.MuiGroupBoxWrapper2.Location = New System.Drawing.Point(2, 16)
        Me.MuiGroupBoxWrapper2.Name = "MuiGroupBoxWrapper2"
        Me.MuiGroupBoxWrapper2.Size = New System.Drawing.Size(112, 13)
        Me.MuiGroupBoxWrapper2.TabIndex = 2
        Me.MuiGroupBoxWrapper2.Text = "MuiGBWrConnType"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = true
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxConnectionType, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxPickSourceBeam, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxPosition, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxDimensions, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxEndCuts, 1, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 223)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(716, 414)
        Me.TableLayoutPanel2.TabIndex = 69
        '
        'GroupBoxEndCuts
        '
        Me.GroupBoxEndCuts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBoxEndCuts.AutoSize = true
        Me.GroupBoxEndCuts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBoxEndCuts, 2)
        Me.GroupBoxEndCuts.Controls.Add(Me.TableLayoutPanel8)
        Me.GroupBoxEndCuts.Location = New System.Drawing.Point(151, 328)
        Me.GroupBoxEndCuts.Name = "GroupBoxEndCuts"
        Me.GroupBoxEndCuts.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxEndCuts.Size = New System.Drawing.Size(562, 83)
        Me.GroupBoxEndCuts.TabIndex = 69
        Me.GroupBoxEndCuts.TabStop = false
        Me.GroupBoxEndCuts.Text = "End cuts"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = true
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel8.Controls.Add(Me.Panel2, 3, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.CheckBoxVerticalCut, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxVerticalCutDistance, 1, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(255, 48)
        Me.TableLayoutPanel8.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.AutoSize = true
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(160,Byte),Integer), CType(CType(176,Byte),Integer))
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(200, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(52, 42)
        Me.Panel2.TabIndex = 72
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.end_cut
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = false
        '
        'CheckBoxVerticalCut
        '
        Me.CheckBoxVerticalCut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxVerticalCut.AutoSize = true
        Me.CheckBoxVerticalCut.Location = New System.Drawing.Point(3, 15)
        Me.CheckBoxVerticalCut.Name = "CheckBoxVerticalCut"
        Me.CheckBoxVerticalCut.Size = New System.Drawing.Size(122, 17)
        Me.CheckBoxVerticalCut.TabIndex = 0
        Me.CheckBoxVerticalCut.Text = "Vertical cut distance"
        Me.CheckBoxVerticalCut.UseVisualStyleBackColor = true
        '
        'TextBoxVerticalCutDistance
        '
        Me.TextBoxVerticalCutDistance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxVerticalCutDistance.Location = New System.Drawing.Point(131, 14)
        Me.TextBoxVerticalCutDistance.Name = "TextBoxVerticalCutDistance"
        Me.TextBoxVerticalCutDistance.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxVerticalCutDistance.TabIndex = 3
        Me.TextBoxVerticalCutDistance.Text = "100,00"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = true
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(716, 214)
        Me.TableLayoutPanel5.TabIndex = 70
        '
        'Panel1
        '
        Me.Panel1.AutoSize = true
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(160,Byte),Integer), CType(CType(176,Byte),Integer))
        Me.Panel1.Controls.Add(Me.PictureBoxToGirderBottom)
        Me.Panel1.Controls.Add(Me.PictureBoxToGirderTop)
        Me.Panel1.Controls.Add(Me.PictureBoxGirderBottom)
        Me.Panel1.Controls.Add(Me.PictureBoxGirderTop)
        Me.Panel1.Controls.Add(Me.PictureBoxLevel)
        Me.Panel1.Controls.Add(Me.PictureBoxTop)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(324, 208)
        Me.Panel1.TabIndex = 25
        '
        'PictureBoxToGirderBottom
        '
        Me.PictureBoxToGirderBottom.Image = Global.My.Resources.Resources.to_girder_bottom
        Me.PictureBoxToGirderBottom.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxToGirderBottom.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxToGirderBottom.Name = "PictureBoxToGirderBottom"
        Me.PictureBoxToGirderBottom.Size = New System.Drawing.Size(322, 206)
        Me.PictureBoxToGirderBottom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxToGirderBottom.TabIndex = 42
        Me.PictureBoxToGirderBottom.TabStop = false
        '
        'PictureBoxToGirderTop
        '
        Me.PictureBoxToGirderTop.Image = Global.My.Resources.Resources.to_girder_top
        Me.PictureBoxToGirderTop.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxToGirderTop.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxToGirderTop.Name = "PictureBoxToGirderTop"
        Me.PictureBoxToGirderTop.Size = New System.Drawing.Size(322, 206)
        Me.PictureBoxToGirderTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxToGirderTop.TabIndex = 41
        Me.PictureBoxToGirderTop.TabStop = false
        '
        'PictureBoxGirderBottom
        '
        Me.PictureBoxGirderBottom.Image = Global.My.Resources.Resources.girder_bottom
        Me.PictureBoxGirderBottom.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxGirderBottom.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxGirderBottom.Name = "PictureBoxGirderBottom"
        Me.PictureBoxGirderBottom.Size = New System.Drawing.Size(322, 206)
        Me.PictureBoxGirderBottom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxGirderBottom.TabIndex = 40
        Me.PictureBoxGirderBottom.TabStop = false
        '
        'PictureBoxGirderTop
        '
        Me.PictureBoxGirderTop.Image = Global.My.Resources.Resources.girder_top
        Me.PictureBoxGirderTop.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxGirderTop.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxGirderTop.Name = "PictureBoxGirderTop"
        Me.PictureBoxGirderTop.Size = New System.Drawing.Size(322, 206)
        Me.PictureBoxGirderTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxGirderTop.TabIndex = 39
        Me.PictureBoxGirderTop.TabStop = false
        '
        'PictureBoxLevel
        '
        Me.PictureBoxLevel.Image = CType(resources.GetObject("PictureBoxLevel.Image"),System.Drawing.Image)
        Me.PictureBoxLevel.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxLevel.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxLevel.Name = "PictureBoxLevel"
        Me.PictureBoxLevel.Size = New System.Drawing.Size(322, 206)
        Me.PictureBoxLevel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxLevel.TabIndex = 38
        Me.PictureBoxLevel.TabStop = false
        '
        'PictureBoxTop
        '
        Me.PictureBoxTop.Image = Global.My.Resources.Resources.top
        Me.PictureBoxTop.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxTop.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxTop.Name = "PictureBoxTop"
        Me.PictureBoxTop.Size = New System.Drawing.Size(322, 206)
        Me.PictureBoxTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxTop.TabIndex = 32
        Me.PictureBoxTop.TabStop = false
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = true
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(722, 675)
        Me.TableLayoutPanel6.TabIndex = 71
        '
        'FormCollar
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = true
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(1056, 744)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.MuiResource = "&Forms"
        Me.Name = "FormCollar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Collar beams"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanel1.PerformLayout
        Me.GroupBoxDimensions.ResumeLayout(false)
        Me.GroupBoxDimensions.PerformLayout
        Me.TableLayoutPanel3.ResumeLayout(false)
        Me.TableLayoutPanel3.PerformLayout
        Me.GroupBoxPosition.ResumeLayout(false)
        Me.GroupBoxPosition.PerformLayout
        Me.TableLayoutPanel4.ResumeLayout(false)
        Me.TableLayoutPanel4.PerformLayout
        Me.TableLayoutPanel11.ResumeLayout(false)
        Me.TableLayoutPanel11.PerformLayout
        Me.TableLayoutPanel7.ResumeLayout(false)
        Me.TableLayoutPanel7.PerformLayout
        Me.TableLayoutPanel9.ResumeLayout(false)
        Me.TableLayoutPanel9.PerformLayout
        Me.GroupBoxPickSourceBeam.ResumeLayout(false)
        Me.GroupBoxPickSourceBeam.PerformLayout
        Me.TableLayoutPanel10.ResumeLayout(false)
        Me.TableLayoutPanel10.PerformLayout
        Me.GroupBoxConnectionType.ResumeLayout(false)
        Me.GroupBoxConnectionType.PerformLayout
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel2.PerformLayout
        Me.GroupBoxEndCuts.ResumeLayout(false)
        Me.GroupBoxEndCuts.PerformLayout
        Me.TableLayoutPanel8.ResumeLayout(false)
        Me.TableLayoutPanel8.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.TableLayoutPanel5.ResumeLayout(false)
        Me.TableLayoutPanel5.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.PictureBoxToGirderBottom,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBoxToGirderTop,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBoxGirderBottom,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBoxGirderTop,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBoxLevel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBoxTop,System.ComponentModel.ISupportInitialize).EndInit
        Me.TableLayoutPanel6.ResumeLayout(false)
        Me.TableLayoutPanel6.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ImageListConnections As ImageList
    Friend WithEvents ComboBoxConnection As Tallenex.Gui.Forms.GuiComboImageBox
    Friend WithEvents TextBoxB As TextBox
    Friend WithEvents TextBoxH As TextBox
    Friend WithEvents TextBoxHFromTop As TextBox
    Friend WithEvents PictureBoxTop As PictureBox
    Friend WithEvents TextBoxHFromLevel As TextBox
    Friend WithEvents ComboBoxLevels As ComboBox
    Friend WithEvents PictureBoxLevel As PictureBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonHFromTop As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonHFromLevel As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelRidgeElevation As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCalculatedLimits As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCalculatedLimitsNote As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxDimensions As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents GroupBoxPosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents LabelVerticalDistance As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxPickSourceBeam As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents LabelSourceBeamDimensions As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSourceBeamSelected As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ButtonPickRafterBeam As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents GroupBoxConnectionType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapperDimensions As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper1 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper2 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper3 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents RadioButtonHFromGirder As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents RadioButtonGirderTop As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonGirderBottom As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents ButtonPickGirder As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents PictureBoxGirderTop As PictureBox
    Friend WithEvents PictureBoxGirderBottom As PictureBox
    Friend WithEvents TextBoxVerticalCutDistance As TextBox
    Friend WithEvents CheckBoxVerticalCut As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents GroupBoxEndCuts As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TextBoxHFromGirder As TextBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents LabelGirderBeamDimensions As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents PictureBoxToGirderBottom As PictureBox
    Friend WithEvents PictureBoxToGirderTop As PictureBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents ButtonPickBeamZ As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ComboBoxBeamType As ComboBox
    Friend WithEvents LabelBeamType As Tallenex.Mui.Forms.MuiLabel
End Class
End Namespace
