<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UCConfigureTrussEndsAndOverhang
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCConfigureTrussEndsAndOverhang))
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxBeam = New System.Windows.Forms.ComboBox()
        Me.LabelCutH = New System.Windows.Forms.Label()
        Me.CheckBoxSetOverhang = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelFramingLength = New System.Windows.Forms.Label()
        Me.TextBoxCut = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxFramingLength = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxCantilevered = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxOverhang = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxOverhangStart = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelOverhangStart = New System.Windows.Forms.Label()
        Me.LabelOverhangEnd = New System.Windows.Forms.Label()
        Me.ButtonOverhangFramingSettings = New System.Windows.Forms.Button()
        Me.TextBoxOverhangEnd = New Tallenex.Gui.Forms.GuiTextBox()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.GroupBoxOverhang.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListBeams
        '
        Me.ImageListBeams.ImageStream = CType(resources.GetObject("ImageListBeams.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeams.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeams.Images.SetKeyName(0, "OF_N1.png")
        Me.ImageListBeams.Images.SetKeyName(1, "OF_N2.png")
        Me.ImageListBeams.Images.SetKeyName(2, "OF_N3.png")
        Me.ImageListBeams.Images.SetKeyName(3, "OF_N4.png")
        Me.ImageListBeams.Images.SetKeyName(4, "OF_N5.png")
        Me.ImageListBeams.Images.SetKeyName(5, "OF_N6.png")
        Me.ImageListBeams.Images.SetKeyName(6, "OF_N0.png")
        '
        'ComboBoxBeam
        '
        Me.ComboBoxBeam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxBeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeam.ItemHeight = 120
        Me.ComboBoxBeam.Location = New System.Drawing.Point(3, 3)
        Me.ComboBoxBeam.MaxDropDownItems = 3
        Me.ComboBoxBeam.Name = "ComboBoxBeam"
        Me.ComboBoxBeam.Size = New System.Drawing.Size(196, 126)
        Me.ComboBoxBeam.TabIndex = 1
        '
        'LabelCutH
        '
        Me.LabelCutH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCutH.AutoSize = True
        Me.LabelCutH.Location = New System.Drawing.Point(3, 29)
        Me.LabelCutH.Name = "LabelCutH"
        Me.LabelCutH.Size = New System.Drawing.Size(38, 13)
        Me.LabelCutH.TabIndex = 22
        Me.LabelCutH.Text = "Height"
        Me.LabelCutH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxSetOverhang
        '
        Me.CheckBoxSetOverhang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxSetOverhang.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.CheckBoxSetOverhang, 2)
        Me.CheckBoxSetOverhang.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxSetOverhang.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.CheckBoxSetOverhang.Name = "CheckBoxSetOverhang"
        Me.CheckBoxSetOverhang.Size = New System.Drawing.Size(90, 17)
        Me.CheckBoxSetOverhang.TabIndex = 108
        Me.CheckBoxSetOverhang.Text = "Set overhang"
        Me.CheckBoxSetOverhang.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 232)
        Me.GroupBox1.TabIndex = 109
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "End type"
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.AutoSize = True
        Me.TableLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel.ColumnCount = 1
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel.Controls.Add(Me.ComboBoxBeam, 0, 0)
        Me.TableLayoutPanel.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 2
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel.Size = New System.Drawing.Size(202, 213)
        Me.TableLayoutPanel.TabIndex = 111
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.LabelFramingLength, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutH, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxCut, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxFramingLength, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxCantilevered, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 135)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(94, 75)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'LabelFramingLength
        '
        Me.LabelFramingLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFramingLength.AutoSize = True
        Me.LabelFramingLength.Location = New System.Drawing.Point(3, 55)
        Me.LabelFramingLength.Name = "LabelFramingLength"
        Me.LabelFramingLength.Size = New System.Drawing.Size(38, 13)
        Me.LabelFramingLength.TabIndex = 24
        Me.LabelFramingLength.Text = "Width"
        Me.LabelFramingLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxCut
        '
        Me.TextBoxCut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxCut.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCut.GuiHardMetricMax = 900.0R
        Me.TextBoxCut.GuiHardMetricMin = 0.0R
        Me.TextBoxCut.GuiImperialMax = 35.0R
        Me.TextBoxCut.GuiImperialMin = 0.0R
        Me.TextBoxCut.GuiMetricMax = 900.0R
        Me.TextBoxCut.GuiMetricMin = 0.0R
        Me.TextBoxCut.GuiValue = 0.0R
        Me.TextBoxCut.Location = New System.Drawing.Point(47, 26)
        Me.TextBoxCut.Name = "TextBoxCut"
        Me.TextBoxCut.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxCut.TabIndex = 2
        Me.TextBoxCut.Text = "0.000"
        '
        'TextBoxFramingLength
        '
        Me.TextBoxFramingLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxFramingLength.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFramingLength.GuiHardMetricMax = 900.0R
        Me.TextBoxFramingLength.GuiHardMetricMin = 0.0R
        Me.TextBoxFramingLength.GuiImperialMax = 35.0R
        Me.TextBoxFramingLength.GuiImperialMin = 0.0R
        Me.TextBoxFramingLength.GuiMetricMax = 900.0R
        Me.TextBoxFramingLength.GuiMetricMin = 0.0R
        Me.TextBoxFramingLength.GuiValue = 0.0R
        Me.TextBoxFramingLength.Location = New System.Drawing.Point(47, 52)
        Me.TextBoxFramingLength.Name = "TextBoxFramingLength"
        Me.TextBoxFramingLength.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxFramingLength.TabIndex = 23
        Me.TextBoxFramingLength.Text = "0.000"
        '
        'CheckBoxCantilevered
        '
        Me.CheckBoxCantilevered.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCantilevered.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.CheckBoxCantilevered, 2)
        Me.CheckBoxCantilevered.Enabled = False
        Me.CheckBoxCantilevered.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxCantilevered.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.CheckBoxCantilevered.Name = "CheckBoxCantilevered"
        Me.CheckBoxCantilevered.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxCantilevered.TabIndex = 25
        Me.CheckBoxCantilevered.Text = "Cantilevered"
        Me.CheckBoxCantilevered.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.AutoSize = True
        Me.TableLayoutPanelMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelMain.ColumnCount = 1
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelMain.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxOverhang, 0, 1)
        Me.TableLayoutPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 2
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(214, 378)
        Me.TableLayoutPanelMain.TabIndex = 110
        '
        'GroupBoxOverhang
        '
        Me.GroupBoxOverhang.AutoSize = True
        Me.GroupBoxOverhang.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxOverhang.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBoxOverhang.Location = New System.Drawing.Point(3, 241)
        Me.GroupBoxOverhang.Name = "GroupBoxOverhang"
        Me.GroupBoxOverhang.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxOverhang.Size = New System.Drawing.Size(171, 134)
        Me.GroupBoxOverhang.TabIndex = 111
        Me.GroupBoxOverhang.TabStop = False
        Me.GroupBoxOverhang.Text = "Overhang"
        Me.GroupBoxOverhang.Visible = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxOverhangStart, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxSetOverhang, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelOverhangStart, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelOverhangEnd, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonOverhangFramingSettings, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxOverhangEnd, 1, 2)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(159, 102)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'TextBoxOverhangStart
        '
        Me.TextBoxOverhangStart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOverhangStart.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOverhangStart.GuiHardMetricMin = 0.0R
        Me.TextBoxOverhangStart.GuiValue = 0.0R
        Me.TextBoxOverhangStart.Location = New System.Drawing.Point(101, 26)
        Me.TextBoxOverhangStart.Name = "TextBoxOverhangStart"
        Me.TextBoxOverhangStart.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhangStart.TabIndex = 106
        Me.TextBoxOverhangStart.Text = "0.000"
        Me.TextBoxOverhangStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelOverhangStart
        '
        Me.LabelOverhangStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelOverhangStart.AutoSize = True
        Me.LabelOverhangStart.Location = New System.Drawing.Point(3, 29)
        Me.LabelOverhangStart.Name = "LabelOverhangStart"
        Me.LabelOverhangStart.Size = New System.Drawing.Size(92, 13)
        Me.LabelOverhangStart.TabIndex = 109
        Me.LabelOverhangStart.Text = "Overhang on start"
        Me.LabelOverhangStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelOverhangEnd
        '
        Me.LabelOverhangEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelOverhangEnd.AutoSize = True
        Me.LabelOverhangEnd.Location = New System.Drawing.Point(3, 55)
        Me.LabelOverhangEnd.Name = "LabelOverhangEnd"
        Me.LabelOverhangEnd.Size = New System.Drawing.Size(92, 13)
        Me.LabelOverhangEnd.TabIndex = 110
        Me.LabelOverhangEnd.Text = "Overhang on end"
        Me.LabelOverhangEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonOverhangFramingSettings
        '
        Me.ButtonOverhangFramingSettings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonOverhangFramingSettings.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonOverhangFramingSettings, 2)
        Me.ButtonOverhangFramingSettings.Location = New System.Drawing.Point(3, 78)
        Me.ButtonOverhangFramingSettings.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonOverhangFramingSettings.Name = "ButtonOverhangFramingSettings"
        Me.ButtonOverhangFramingSettings.Size = New System.Drawing.Size(149, 21)
        Me.ButtonOverhangFramingSettings.TabIndex = 117
        Me.ButtonOverhangFramingSettings.Text = "Overhang framing settings..."
        Me.ButtonOverhangFramingSettings.UseVisualStyleBackColor = True
        Me.ButtonOverhangFramingSettings.Visible = False
        '
        'TextBoxOverhangEnd
        '
        Me.TextBoxOverhangEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOverhangEnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOverhangEnd.GuiHardMetricMin = 0.0R
        Me.TextBoxOverhangEnd.GuiValue = 0.0R
        Me.TextBoxOverhangEnd.Location = New System.Drawing.Point(101, 52)
        Me.TextBoxOverhangEnd.Name = "TextBoxOverhangEnd"
        Me.TextBoxOverhangEnd.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhangEnd.TabIndex = 107
        Me.TextBoxOverhangEnd.Text = "0.000"
        Me.TextBoxOverhangEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UCConfigureTrussEndsAndOverhang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.TableLayoutPanelMain)
        Me.Location = New System.Drawing.Point(25, 25)
        Me.Name = "UCConfigureTrussEndsAndOverhang"
        Me.Size = New System.Drawing.Size(214, 378)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.TableLayoutPanel.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.TableLayoutPanelMain.PerformLayout()
        Me.GroupBoxOverhang.ResumeLayout(False)
        Me.GroupBoxOverhang.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents ComboBoxBeam As ComboBox
    Friend WithEvents TextBoxCut As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelCutH As Label
    Friend WithEvents TextBoxOverhangStart As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOverhangEnd As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxSetOverhang As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents GroupBoxOverhang As GroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents LabelOverhangStart As Label
    Friend WithEvents LabelOverhangEnd As Label
    Friend WithEvents ButtonOverhangFramingSettings As Button
    Friend WithEvents LabelFramingLength As Label
    Friend WithEvents TextBoxFramingLength As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxCantilevered As CheckBox
    Friend WithEvents TableLayoutPanel As TableLayoutPanel
End Class
