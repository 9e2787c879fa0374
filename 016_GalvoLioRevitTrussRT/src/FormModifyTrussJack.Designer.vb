<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormModifyTrussJack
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormModifyTrussJack))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.PictureBoxHipRafter = New System.Windows.Forms.PictureBox()
        Me.PictureBoxHipGirder = New System.Windows.Forms.PictureBox()
        Me.LabelJackOffsetEnd = New System.Windows.Forms.Label()
        Me.TextBoxEndJackOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelJackOffsetSide = New System.Windows.Forms.Label()
        Me.TextBoxSideJackOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelEndJackTrussNumber1 = New System.Windows.Forms.Label()
        Me.TextBoxEndJackTrussNumber = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelEndJackTrussNumber2 = New System.Windows.Forms.Label()
        Me.LabelSideJacksConnectTo2 = New System.Windows.Forms.Label()
        Me.LabelSideJacksConnectTo1 = New System.Windows.Forms.Label()
        Me.TextBoxSideJacksConnectsTo = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelSideJackTrussNumber2 = New System.Windows.Forms.Label()
        Me.LabelSideJackTrussNumber1 = New System.Windows.Forms.Label()
        Me.TextBoxSideJackTrussNumber = New Tallenex.Gui.Forms.GuiTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonHipRafter = New System.Windows.Forms.RadioButton()
        Me.RadioButtonHipGirder = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxHipRafter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxHipGirder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(315, 306)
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
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(76, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(67, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'PictureBoxHipRafter
        '
        Me.PictureBoxHipRafter.Image = CType(resources.GetObject("PictureBoxHipRafter.Image"), System.Drawing.Image)
        Me.PictureBoxHipRafter.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxHipRafter.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBoxHipRafter.Name = "PictureBoxHipRafter"
        Me.PictureBoxHipRafter.Size = New System.Drawing.Size(180, 160)
        Me.PictureBoxHipRafter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxHipRafter.TabIndex = 29
        Me.PictureBoxHipRafter.TabStop = False
        '
        'PictureBoxHipGirder
        '
        Me.PictureBoxHipGirder.Image = CType(resources.GetObject("PictureBoxHipGirder.Image"), System.Drawing.Image)
        Me.PictureBoxHipGirder.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxHipGirder.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBoxHipGirder.Name = "PictureBoxHipGirder"
        Me.PictureBoxHipGirder.Size = New System.Drawing.Size(180, 160)
        Me.PictureBoxHipGirder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxHipGirder.TabIndex = 30
        Me.PictureBoxHipGirder.TabStop = False
        '
        'LabelJackOffsetEnd
        '
        Me.LabelJackOffsetEnd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelJackOffsetEnd.AutoSize = True
        Me.LabelJackOffsetEnd.Location = New System.Drawing.Point(3, 0)
        Me.LabelJackOffsetEnd.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelJackOffsetEnd.Name = "LabelJackOffsetEnd"
        Me.LabelJackOffsetEnd.Size = New System.Drawing.Size(175, 26)
        Me.LabelJackOffsetEnd.TabIndex = 38
        Me.LabelJackOffsetEnd.Text = "First end jack offset (Lej=Lsj)"
        Me.LabelJackOffsetEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxEndJackOffset
        '
        Me.TextBoxEndJackOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxEndJackOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxEndJackOffset.GuiHardMetricMin = 0.0R
        Me.TextBoxEndJackOffset.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxEndJackOffset.GuiValue = 0R
        Me.TextBoxEndJackOffset.Location = New System.Drawing.Point(191, 3)
        Me.TextBoxEndJackOffset.Name = "TextBoxEndJackOffset"
        Me.TextBoxEndJackOffset.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxEndJackOffset.TabIndex = 3
        Me.TextBoxEndJackOffset.Text = "0.000"
        Me.TextBoxEndJackOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelJackOffsetSide
        '
        Me.LabelJackOffsetSide.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelJackOffsetSide.AutoSize = True
        Me.LabelJackOffsetSide.Location = New System.Drawing.Point(3, 6)
        Me.LabelJackOffsetSide.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelJackOffsetSide.Name = "LabelJackOffsetSide"
        Me.LabelJackOffsetSide.Size = New System.Drawing.Size(181, 13)
        Me.LabelJackOffsetSide.TabIndex = 42
        Me.LabelJackOffsetSide.Text = "First side jack offset (Lsj)"
        Me.LabelJackOffsetSide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSideJackOffset
        '
        Me.TextBoxSideJackOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSideJackOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideJackOffset.GuiHardMetricMin = 0.0R
        Me.TextBoxSideJackOffset.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSideJackOffset.GuiValue = 0R
        Me.TextBoxSideJackOffset.Location = New System.Drawing.Point(197, 3)
        Me.TextBoxSideJackOffset.Name = "TextBoxSideJackOffset"
        Me.TextBoxSideJackOffset.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSideJackOffset.TabIndex = 6
        Me.TextBoxSideJackOffset.Text = "0.000"
        Me.TextBoxSideJackOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEndJackTrussNumber1
        '
        Me.LabelEndJackTrussNumber1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelEndJackTrussNumber1.AutoSize = True
        Me.LabelEndJackTrussNumber1.Location = New System.Drawing.Point(3, 26)
        Me.LabelEndJackTrussNumber1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelEndJackTrussNumber1.Name = "LabelEndJackTrussNumber1"
        Me.LabelEndJackTrussNumber1.Size = New System.Drawing.Size(175, 32)
        Me.LabelEndJackTrussNumber1.TabIndex = 44
        Me.LabelEndJackTrussNumber1.Text = "End jack trusses begin from number"
        Me.LabelEndJackTrussNumber1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxEndJackTrussNumber
        '
        Me.TextBoxEndJackTrussNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxEndJackTrussNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxEndJackTrussNumber.GuiHardMetricMax = 10.0R
        Me.TextBoxEndJackTrussNumber.GuiHardMetricMin = 1.0R
        Me.TextBoxEndJackTrussNumber.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxEndJackTrussNumber.GuiValue = 1R
        Me.TextBoxEndJackTrussNumber.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxEndJackTrussNumber.Name = "TextBoxEndJackTrussNumber"
        Me.TextBoxEndJackTrussNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxEndJackTrussNumber.TabIndex = 4
        Me.TextBoxEndJackTrussNumber.Text = "1"
        Me.TextBoxEndJackTrussNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEndJackTrussNumber2
        '
        Me.LabelEndJackTrussNumber2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelEndJackTrussNumber2.AutoSize = True
        Me.LabelEndJackTrussNumber2.Location = New System.Drawing.Point(29, 0)
        Me.LabelEndJackTrussNumber2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelEndJackTrussNumber2.Name = "LabelEndJackTrussNumber2"
        Me.LabelEndJackTrussNumber2.Size = New System.Drawing.Size(27, 26)
        Me.LabelEndJackTrussNumber2.TabIndex = 45
        Me.LabelEndJackTrussNumber2.Text = "jack"
        Me.LabelEndJackTrussNumber2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSideJacksConnectTo2
        '
        Me.LabelSideJacksConnectTo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSideJacksConnectTo2.AutoSize = True
        Me.LabelSideJacksConnectTo2.Location = New System.Drawing.Point(29, 6)
        Me.LabelSideJacksConnectTo2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJacksConnectTo2.Name = "LabelSideJacksConnectTo2"
        Me.LabelSideJacksConnectTo2.Size = New System.Drawing.Size(48, 13)
        Me.LabelSideJacksConnectTo2.TabIndex = 48
        Me.LabelSideJacksConnectTo2.Text = "end jack"
        Me.LabelSideJacksConnectTo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSideJacksConnectTo1
        '
        Me.LabelSideJacksConnectTo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSideJacksConnectTo1.AutoSize = True
        Me.LabelSideJacksConnectTo1.Location = New System.Drawing.Point(3, 67)
        Me.LabelSideJacksConnectTo1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJacksConnectTo1.Name = "LabelSideJacksConnectTo1"
        Me.LabelSideJacksConnectTo1.Size = New System.Drawing.Size(181, 13)
        Me.LabelSideJacksConnectTo1.TabIndex = 47
        Me.LabelSideJacksConnectTo1.Text = "Side jacks (bottom chord) connect to"
        Me.LabelSideJacksConnectTo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSideJacksConnectsTo
        '
        Me.TextBoxSideJacksConnectsTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSideJacksConnectsTo.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideJacksConnectsTo.GuiHardMetricMax = 10.0R
        Me.TextBoxSideJacksConnectsTo.GuiHardMetricMin = 1.0R
        Me.TextBoxSideJacksConnectsTo.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxSideJacksConnectsTo.GuiValue = 1R
        Me.TextBoxSideJacksConnectsTo.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxSideJacksConnectsTo.Name = "TextBoxSideJacksConnectsTo"
        Me.TextBoxSideJacksConnectsTo.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxSideJacksConnectsTo.TabIndex = 11
        Me.TextBoxSideJacksConnectsTo.Text = "1"
        Me.TextBoxSideJacksConnectsTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSideJackTrussNumber2
        '
        Me.LabelSideJackTrussNumber2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSideJackTrussNumber2.AutoSize = True
        Me.LabelSideJackTrussNumber2.Location = New System.Drawing.Point(29, 6)
        Me.LabelSideJackTrussNumber2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJackTrussNumber2.Name = "LabelSideJackTrussNumber2"
        Me.LabelSideJackTrussNumber2.Size = New System.Drawing.Size(27, 13)
        Me.LabelSideJackTrussNumber2.TabIndex = 51
        Me.LabelSideJackTrussNumber2.Text = "jack"
        Me.LabelSideJackTrussNumber2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSideJackTrussNumber1
        '
        Me.LabelSideJackTrussNumber1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSideJackTrussNumber1.AutoSize = True
        Me.LabelSideJackTrussNumber1.Location = New System.Drawing.Point(3, 35)
        Me.LabelSideJackTrussNumber1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJackTrussNumber1.Name = "LabelSideJackTrussNumber1"
        Me.LabelSideJackTrussNumber1.Size = New System.Drawing.Size(181, 13)
        Me.LabelSideJackTrussNumber1.TabIndex = 50
        Me.LabelSideJackTrussNumber1.Text = "Side jack trusses begin from number"
        Me.LabelSideJackTrussNumber1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSideJackTrussNumber
        '
        Me.TextBoxSideJackTrussNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSideJackTrussNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideJackTrussNumber.GuiHardMetricMax = 10.0R
        Me.TextBoxSideJackTrussNumber.GuiHardMetricMin = 1.0R
        Me.TextBoxSideJackTrussNumber.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxSideJackTrussNumber.GuiValue = 1R
        Me.TextBoxSideJackTrussNumber.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxSideJackTrussNumber.Name = "TextBoxSideJackTrussNumber"
        Me.TextBoxSideJackTrussNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxSideJackTrussNumber.TabIndex = 10
        Me.TextBoxSideJackTrussNumber.Text = "1"
        Me.TextBoxSideJackTrussNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox1.Location = New System.Drawing.Point(189, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 96)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "End jacks"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxEndJackOffset, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelEndJackTrussNumber1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelJackOffsetEnd, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(260, 58)
        Me.TableLayoutPanel3.TabIndex = 46
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxEndJackTrussNumber, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelEndJackTrussNumber2, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(191, 29)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(66, 26)
        Me.TableLayoutPanel4.TabIndex = 47
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBox2, 2)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 172)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(458, 128)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Side jacks"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel7, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelSideJacksConnectTo1, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelSideJackTrussNumber1, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelJackOffsetSide, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxSideJackOffset, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(287, 90)
        Me.TableLayoutPanel5.TabIndex = 52
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.TextBoxSideJacksConnectsTo, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.LabelSideJacksConnectTo2, 1, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(197, 61)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(87, 26)
        Me.TableLayoutPanel7.TabIndex = 53
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxSideJackTrussNumber, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelSideJackTrussNumber2, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(197, 29)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(66, 26)
        Me.TableLayoutPanel6.TabIndex = 53
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(464, 338)
        Me.TableLayoutPanel2.TabIndex = 54
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBoxHipGirder)
        Me.Panel1.Controls.Add(Me.PictureBoxHipRafter)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.TableLayoutPanel2.SetRowSpan(Me.Panel1, 2)
        Me.Panel1.Size = New System.Drawing.Size(180, 160)
        Me.Panel1.TabIndex = 55
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel8)
        Me.GroupBox3.Location = New System.Drawing.Point(189, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(272, 61)
        Me.GroupBox3.TabIndex = 56
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Hip"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.RadioButtonHipRafter, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.RadioButtonHipGirder, 1, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(157, 23)
        Me.TableLayoutPanel8.TabIndex = 2
        '
        'RadioButtonHipRafter
        '
        Me.RadioButtonHipRafter.AutoSize = True
        Me.RadioButtonHipRafter.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonHipRafter.Name = "RadioButtonHipRafter"
        Me.RadioButtonHipRafter.Size = New System.Drawing.Size(73, 17)
        Me.RadioButtonHipRafter.TabIndex = 0
        Me.RadioButtonHipRafter.TabStop = True
        Me.RadioButtonHipRafter.Text = "Hip Rafter"
        Me.RadioButtonHipRafter.UseVisualStyleBackColor = True
        '
        'RadioButtonHipGirder
        '
        Me.RadioButtonHipGirder.AutoSize = True
        Me.RadioButtonHipGirder.Location = New System.Drawing.Point(82, 3)
        Me.RadioButtonHipGirder.Name = "RadioButtonHipGirder"
        Me.RadioButtonHipGirder.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonHipGirder.TabIndex = 1
        Me.RadioButtonHipGirder.TabStop = True
        Me.RadioButtonHipGirder.Text = "Hip Girder"
        Me.RadioButtonHipGirder.UseVisualStyleBackColor = True
        '
        'FormModifyTrussJack
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(511, 389)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(35, 35)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifyTrussJack"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Truss configuration: Jack truss configuration"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBoxHipRafter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxHipGirder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents PictureBoxHipRafter As PictureBox
    Friend WithEvents PictureBoxHipGirder As PictureBox
    Friend WithEvents LabelJackOffsetEnd As Label
    Friend WithEvents LabelJackOffsetSide As Label
    Friend WithEvents LabelEndJackTrussNumber1 As Label
    Friend WithEvents LabelEndJackTrussNumber2 As Label
    Friend WithEvents LabelSideJacksConnectTo2 As Label
    Friend WithEvents LabelSideJacksConnectTo1 As Label
    Friend WithEvents LabelSideJackTrussNumber2 As Label
    Friend WithEvents LabelSideJackTrussNumber1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TextBoxEndJackOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxSideJackOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxEndJackTrussNumber As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxSideJacksConnectsTo As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxSideJackTrussNumber As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents RadioButtonHipRafter As RadioButton
    Friend WithEvents RadioButtonHipGirder As RadioButton
End Class
