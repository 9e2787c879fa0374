<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormModifyTrussOverhangFraming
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormModifyTrussOverhangFraming))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxOFHWh = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxOFNextVWh = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxOFFrontVWh = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxOFFrontVWOverhang = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxOFFrontHeelHeight = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxCantilLengthIncOn = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBoxCantilWedgeOff = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBoxCantilHeelOff = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxOFNextVWWallOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxOFNextVWBottomOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxOFFrontVWBottomOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxOFHWWallOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxCantilLengthIncOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBoxCantilWedgeOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBoxCantilHeelOff, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(310, 632)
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
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(459, 664)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(453, 623)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Overhang framing settings"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFHWh, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFNextVWh, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFFrontVWh, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFFrontVWOverhang, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFFrontHeelHeight, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 2, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFNextVWWallOffset, 3, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 2, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFNextVWBottomOffset, 3, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFFrontVWBottomOffset, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 2, 15)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxOFHWWallOffset, 3, 15)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 17
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(441, 588)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(265, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "HW d"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFHWh
        '
        Me.TextBoxOFHWh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFHWh.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFHWh.GuiHardMetricMin = 1.0R
        Me.TextBoxOFHWh.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFHWh.GuiValue = 0.08333333333333333R
        Me.TextBoxOFHWh.Location = New System.Drawing.Point(363, 139)
        Me.TextBoxOFHWh.Name = "TextBoxOFHWh"
        Me.TextBoxOFHWh.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFHWh.TabIndex = 134
        Me.TextBoxOFHWh.Text = "1.000"
        Me.TextBoxOFHWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(265, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 129
        Me.Label4.Text = "NW d"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFNextVWh
        '
        Me.TextBoxOFNextVWh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFNextVWh.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFNextVWh.GuiHardMetricMin = 1.0R
        Me.TextBoxOFNextVWh.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFNextVWh.GuiValue = 0.08333333333333333R
        Me.TextBoxOFNextVWh.Location = New System.Drawing.Point(363, 113)
        Me.TextBoxOFNextVWh.Name = "TextBoxOFNextVWh"
        Me.TextBoxOFNextVWh.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFNextVWh.TabIndex = 133
        Me.TextBoxOFNextVWh.Text = "1.000"
        Me.TextBoxOFNextVWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(265, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "FW d"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFFrontVWh
        '
        Me.TextBoxOFFrontVWh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFFrontVWh.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFFrontVWh.GuiHardMetricMin = 1.0R
        Me.TextBoxOFFrontVWh.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFFrontVWh.GuiValue = 0.08333333333333333R
        Me.TextBoxOFFrontVWh.Location = New System.Drawing.Point(363, 87)
        Me.TextBoxOFFrontVWh.Name = "TextBoxOFFrontVWh"
        Me.TextBoxOFFrontVWh.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFFrontVWh.TabIndex = 132
        Me.TextBoxOFFrontVWh.Text = "1.000"
        Me.TextBoxOFFrontVWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(265, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "Framing overhang"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFFrontVWOverhang
        '
        Me.TextBoxOFFrontVWOverhang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFFrontVWOverhang.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFFrontVWOverhang.GuiHardMetricMin = 1.0R
        Me.TextBoxOFFrontVWOverhang.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFFrontVWOverhang.GuiValue = 0.08333333333333333R
        Me.TextBoxOFFrontVWOverhang.Location = New System.Drawing.Point(363, 61)
        Me.TextBoxOFFrontVWOverhang.Name = "TextBoxOFFrontVWOverhang"
        Me.TextBoxOFFrontVWOverhang.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFFrontVWOverhang.TabIndex = 131
        Me.TextBoxOFFrontVWOverhang.Text = "1.000"
        Me.TextBoxOFFrontVWOverhang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(265, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Framing depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFFrontHeelHeight
        '
        Me.TextBoxOFFrontHeelHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFFrontHeelHeight.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFFrontHeelHeight.GuiHardMetricMin = 0.0R
        Me.TextBoxOFFrontHeelHeight.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFFrontHeelHeight.GuiValue = 0.08333333333333333R
        Me.TextBoxOFFrontHeelHeight.Location = New System.Drawing.Point(363, 35)
        Me.TextBoxOFFrontHeelHeight.Name = "TextBoxOFFrontHeelHeight"
        Me.TextBoxOFFrontHeelHeight.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFFrontHeelHeight.TabIndex = 126
        Me.TextBoxOFFrontHeelHeight.Text = "1.000"
        Me.TextBoxOFFrontHeelHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBoxCantilLengthIncOn)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.TableLayoutPanel3.SetRowSpan(Me.Panel1, 7)
        Me.Panel1.Size = New System.Drawing.Size(246, 188)
        Me.Panel1.TabIndex = 15
        '
        'PictureBoxCantilLengthIncOn
        '
        Me.PictureBoxCantilLengthIncOn.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilLengthIncOn.Image = CType(resources.GetObject("PictureBoxCantilLengthIncOn.Image"), System.Drawing.Image)
        Me.PictureBoxCantilLengthIncOn.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilLengthIncOn.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilLengthIncOn.Name = "PictureBoxCantilLengthIncOn"
        Me.PictureBoxCantilLengthIncOn.Padding = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.PictureBoxCantilLengthIncOn.Size = New System.Drawing.Size(244, 186)
        Me.PictureBoxCantilLengthIncOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilLengthIncOn.TabIndex = 10
        Me.PictureBoxCantilLengthIncOn.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel3.Controls.Add(Me.PictureBoxCantilWedgeOff)
        Me.Panel3.Location = New System.Drawing.Point(3, 399)
        Me.Panel3.Name = "Panel3"
        Me.TableLayoutPanel3.SetRowSpan(Me.Panel3, 3)
        Me.Panel3.Size = New System.Drawing.Size(246, 186)
        Me.Panel3.TabIndex = 15
        '
        'PictureBoxCantilWedgeOff
        '
        Me.PictureBoxCantilWedgeOff.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilWedgeOff.Image = CType(resources.GetObject("PictureBoxCantilWedgeOff.Image"), System.Drawing.Image)
        Me.PictureBoxCantilWedgeOff.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilWedgeOff.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilWedgeOff.Name = "PictureBoxCantilWedgeOff"
        Me.PictureBoxCantilWedgeOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 3)
        Me.PictureBoxCantilWedgeOff.Size = New System.Drawing.Size(244, 184)
        Me.PictureBoxCantilWedgeOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilWedgeOff.TabIndex = 3
        Me.PictureBoxCantilWedgeOff.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PictureBoxCantilHeelOff)
        Me.Panel2.Location = New System.Drawing.Point(3, 202)
        Me.Panel2.Name = "Panel2"
        Me.TableLayoutPanel3.SetRowSpan(Me.Panel2, 5)
        Me.Panel2.Size = New System.Drawing.Size(246, 186)
        Me.Panel2.TabIndex = 15
        '
        'PictureBoxCantilHeelOff
        '
        Me.PictureBoxCantilHeelOff.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilHeelOff.Image = CType(resources.GetObject("PictureBoxCantilHeelOff.Image"), System.Drawing.Image)
        Me.PictureBoxCantilHeelOff.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilHeelOff.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilHeelOff.Name = "PictureBoxCantilHeelOff"
        Me.PictureBoxCantilHeelOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 3)
        Me.PictureBoxCantilHeelOff.Size = New System.Drawing.Size(244, 184)
        Me.PictureBoxCantilHeelOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilHeelOff.TabIndex = 9
        Me.PictureBoxCantilHeelOff.TabStop = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(265, 314)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 13)
        Me.Label8.TabIndex = 137
        Me.Label8.Text = "NW wo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFNextVWWallOffset
        '
        Me.TextBoxOFNextVWWallOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFNextVWWallOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFNextVWWallOffset.GuiHardMetricMin = 1.0R
        Me.TextBoxOFNextVWWallOffset.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFNextVWWallOffset.GuiValue = 0.08333333333333333R
        Me.TextBoxOFNextVWWallOffset.Location = New System.Drawing.Point(363, 311)
        Me.TextBoxOFNextVWWallOffset.Name = "TextBoxOFNextVWWallOffset"
        Me.TextBoxOFNextVWWallOffset.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFNextVWWallOffset.TabIndex = 141
        Me.TextBoxOFNextVWWallOffset.Text = "1.000"
        Me.TextBoxOFNextVWWallOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(265, 288)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 13)
        Me.Label7.TabIndex = 136
        Me.Label7.Text = "NW bo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFNextVWBottomOffset
        '
        Me.TextBoxOFNextVWBottomOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFNextVWBottomOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFNextVWBottomOffset.GuiHardMetricMin = 0.0R
        Me.TextBoxOFNextVWBottomOffset.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFNextVWBottomOffset.GuiValue = 0.08333333333333333R
        Me.TextBoxOFNextVWBottomOffset.Location = New System.Drawing.Point(363, 285)
        Me.TextBoxOFNextVWBottomOffset.Name = "TextBoxOFNextVWBottomOffset"
        Me.TextBoxOFNextVWBottomOffset.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFNextVWBottomOffset.TabIndex = 140
        Me.TextBoxOFNextVWBottomOffset.Text = "1.000"
        Me.TextBoxOFNextVWBottomOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(265, 262)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 13)
        Me.Label6.TabIndex = 135
        Me.Label6.Text = "FW bo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFFrontVWBottomOffset
        '
        Me.TextBoxOFFrontVWBottomOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFFrontVWBottomOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFFrontVWBottomOffset.GuiHardMetricMin = 0.0R
        Me.TextBoxOFFrontVWBottomOffset.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFFrontVWBottomOffset.GuiValue = 0.08333333333333333R
        Me.TextBoxOFFrontVWBottomOffset.Location = New System.Drawing.Point(363, 259)
        Me.TextBoxOFFrontVWBottomOffset.Name = "TextBoxOFFrontVWBottomOffset"
        Me.TextBoxOFFrontVWBottomOffset.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFFrontVWBottomOffset.TabIndex = 139
        Me.TextBoxOFFrontVWBottomOffset.Text = "1.000"
        Me.TextBoxOFFrontVWBottomOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(265, 485)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 138
        Me.Label9.Text = "HW wo"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxOFHWWallOffset
        '
        Me.TextBoxOFHWWallOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOFHWWallOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOFHWWallOffset.GuiHardMetricMin = 1.0R
        Me.TextBoxOFHWWallOffset.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxOFHWWallOffset.GuiValue = 0.08333333333333333R
        Me.TextBoxOFHWWallOffset.Location = New System.Drawing.Point(363, 482)
        Me.TextBoxOFHWWallOffset.Name = "TextBoxOFHWWallOffset"
        Me.TextBoxOFHWWallOffset.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOFHWWallOffset.TabIndex = 142
        Me.TextBoxOFHWWallOffset.Text = "1.000"
        Me.TextBoxOFHWWallOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FormModifyTrussOverhangFraming
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(889, 887)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(35, 35)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifyTrussOverhangFraming"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Truss configuration: Overhang framing"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxCantilLengthIncOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBoxCantilWedgeOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBoxCantilHeelOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBoxCantilWedgeOff As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBoxCantilHeelOff As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBoxCantilLengthIncOn As PictureBox
    Friend WithEvents TextBoxOFFrontHeelHeight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxOFFrontVWOverhang As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOFFrontVWh As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOFNextVWh As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOFHWh As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxOFHWWallOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxOFNextVWWallOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxOFNextVWBottomOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxOFFrontVWBottomOffset As Tallenex.Gui.Forms.GuiTextBox
End Class
