<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormConfigureTrussEndsAndOverhang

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfigureTrussEndsAndOverhang))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxBeam = New System.Windows.Forms.ComboBox()
        Me.TextBoxCut = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelCutH = New System.Windows.Forms.Label()
        Me.TextBoxOverhangStart = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxOverhangEnd = New Tallenex.Gui.Forms.GuiTextBox()
        Me.CheckBoxSetOverhang = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelFramingLength = New System.Windows.Forms.Label()
        Me.TextBoxFramingLength = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxOverhang = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelOverhangStart = New System.Windows.Forms.Label()
        Me.LabelOverhangEnd = New System.Windows.Forms.Label()
        Me.ButtonOverhangFramingSettings = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBoxOverhang.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(66, 369)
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
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(76, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(67, 23)
        Me.ButtonCancel.TabIndex = 8
        Me.ButtonCancel.Text = "Cancel"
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
        Me.ComboBoxBeam.Location = New System.Drawing.Point(8, 21)
        Me.ComboBoxBeam.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxBeam.MaxDropDownItems = 3
        Me.ComboBoxBeam.Name = "ComboBoxBeam"
        Me.ComboBoxBeam.Size = New System.Drawing.Size(193, 126)
        Me.ComboBoxBeam.TabIndex = 1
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
        Me.TextBoxCut.Location = New System.Drawing.Point(47, 3)
        Me.TextBoxCut.Name = "TextBoxCut"
        Me.TextBoxCut.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxCut.TabIndex = 2
        Me.TextBoxCut.Text = "0.000"
        '
        'LabelCutH
        '
        Me.LabelCutH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCutH.AutoSize = True
        Me.LabelCutH.Location = New System.Drawing.Point(3, 6)
        Me.LabelCutH.Name = "LabelCutH"
        Me.LabelCutH.Size = New System.Drawing.Size(38, 13)
        Me.LabelCutH.TabIndex = 22
        Me.LabelCutH.Text = "Height"
        Me.LabelCutH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxBeam)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBox1.Size = New System.Drawing.Size(209, 220)
        Me.GroupBox1.TabIndex = 109
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "End type"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.LabelFramingLength, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutH, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxCut, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxFramingLength, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 155)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(93, 52)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'LabelFramingLength
        '
        Me.LabelFramingLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFramingLength.AutoSize = True
        Me.LabelFramingLength.Location = New System.Drawing.Point(3, 32)
        Me.LabelFramingLength.Name = "LabelFramingLength"
        Me.LabelFramingLength.Size = New System.Drawing.Size(38, 13)
        Me.LabelFramingLength.TabIndex = 24
        Me.LabelFramingLength.Text = "Width"
        Me.LabelFramingLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.TextBoxFramingLength.Location = New System.Drawing.Point(47, 29)
        Me.TextBoxFramingLength.Name = "TextBoxFramingLength"
        Me.TextBoxFramingLength.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxFramingLength.TabIndex = 23
        Me.TextBoxFramingLength.Text = "0.000"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxOverhang, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(215, 401)
        Me.TableLayoutPanel3.TabIndex = 110
        '
        'GroupBoxOverhang
        '
        Me.GroupBoxOverhang.AutoSize = True
        Me.GroupBoxOverhang.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxOverhang.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBoxOverhang.Location = New System.Drawing.Point(3, 229)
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
        'FormConfigureTrussEndsAndOverhang
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(269, 415)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConfigureTrussEndsAndOverhang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configure Truss Ends and Overhangs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBoxOverhang.ResumeLayout(False)
        Me.GroupBoxOverhang.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents ComboBoxBeam As ComboBox
    Friend WithEvents TextBoxCut As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelCutH As Label
    Friend WithEvents TextBoxOverhangStart As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOverhangEnd As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxSetOverhang As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents GroupBoxOverhang As GroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents LabelOverhangStart As Label
    Friend WithEvents LabelOverhangEnd As Label
    Friend WithEvents ButtonOverhangFramingSettings As Button
    Friend WithEvents LabelFramingLength As Label
    Friend WithEvents TextBoxFramingLength As Tallenex.Gui.Forms.GuiTextBox
End Class
