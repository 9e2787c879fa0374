Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormFrameTwoBeams
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Button()
        ButtonCancel = New Button()
        LabelSpacing = New Label()
        TableLayoutPanel3 = New TableLayoutPanel()
        TextBoxBeamB = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxBeamH = New Tallenex.Gui.Forms.GuiTextBox()
        LabelB = New Label()
        LabelH = New Label()
        TableLayoutPanel4 = New TableLayoutPanel()
        TextBoxSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        RadioButtonJustificationCenter = New RadioButton()
        RadioButtonJustificationBeginning = New RadioButton()
        TextBoxOffset = New Tallenex.Gui.Forms.GuiTextBox()
        LabelJustification = New Label()
        LabelNumber = New Label()
        TextBoxNumber = New Tallenex.Gui.Forms.GuiTextBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        GroupBoxBeamPositioning = New GroupBox()
        GroupBoxBeamType = New GroupBox()
        ComboBoxBeamType = New ComboBox()
        GroupBoxFramingMember = New GroupBox()
        TableLayoutPanel5 = New TableLayoutPanel()
        Label1 = New Label()
        TextBoxFramingMember = New TextBox()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        GroupBoxBeamPositioning.SuspendLayout()
        GroupBoxBeamType.SuspendLayout()
        GroupBoxFramingMember.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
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
        TableLayoutPanel1.Location = New Point(148, 280)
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
        ' LabelSpacing
        ' 
        LabelSpacing.Anchor = AnchorStyles.Right
        LabelSpacing.AutoSize = True
        LabelSpacing.Location = New Point(70, 78)
        LabelSpacing.Margin = New Padding(3, 0, 10, 0)
        LabelSpacing.Name = "LabelSpacing"
        LabelSpacing.Size = New Size(46, 13)
        LabelSpacing.TabIndex = 42
        LabelSpacing.Text = "Spacing"
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(TextBoxBeamB, 1, 0)
        TableLayoutPanel3.Controls.Add(TextBoxBeamH, 1, 1)
        TableLayoutPanel3.Controls.Add(LabelB, 0, 0)
        TableLayoutPanel3.Controls.Add(LabelH, 0, 1)
        TableLayoutPanel3.Location = New Point(191, 261)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 2
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(85, 52)
        TableLayoutPanel3.TabIndex = 53
        TableLayoutPanel3.Visible = False
        ' 
        ' TextBoxBeamB
        ' 
        TextBoxBeamB.Anchor = AnchorStyles.Left
        TextBoxBeamB.BackColor = SystemColors.Window
        TextBoxBeamB.GuiHardMetricMax = 10000
        TextBoxBeamB.GuiHardMetricMin = 1
        TextBoxBeamB.GuiValue = 8.3333333333333339
        TextBoxBeamB.Location = New Point(37, 3)
        TextBoxBeamB.Name = "TextBoxBeamB"
        TextBoxBeamB.Size = New Size(45, 20)
        TextBoxBeamB.TabIndex = 1
        TextBoxBeamB.Text = "100.000"
        TextBoxBeamB.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxBeamH
        ' 
        TextBoxBeamH.Anchor = AnchorStyles.Left
        TextBoxBeamH.BackColor = SystemColors.Window
        TextBoxBeamH.GuiHardMetricMax = 10000
        TextBoxBeamH.GuiHardMetricMin = 1
        TextBoxBeamH.GuiValue = 8.3333333333333339
        TextBoxBeamH.Location = New Point(37, 29)
        TextBoxBeamH.Name = "TextBoxBeamH"
        TextBoxBeamH.Size = New Size(45, 20)
        TextBoxBeamH.TabIndex = 2
        TextBoxBeamH.Text = "100.000"
        TextBoxBeamH.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabelB
        ' 
        LabelB.Anchor = AnchorStyles.Right
        LabelB.AutoSize = True
        LabelB.Location = New Point(18, 6)
        LabelB.Name = "LabelB"
        LabelB.Size = New Size(13, 13)
        LabelB.TabIndex = 50
        LabelB.Text = "b"
        ' 
        ' LabelH
        ' 
        LabelH.Anchor = AnchorStyles.Right
        LabelH.AutoSize = True
        LabelH.Location = New Point(3, 32)
        LabelH.Name = "LabelH"
        LabelH.Size = New Size(28, 13)
        LabelH.TabIndex = 51
        LabelH.Text = "h (d)"
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.AutoSize = True
        TableLayoutPanel4.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.Controls.Add(TextBoxSpacing, 1, 4)
        TableLayoutPanel4.Controls.Add(LabelSpacing, 0, 4)
        TableLayoutPanel4.Controls.Add(RadioButtonJustificationCenter, 0, 2)
        TableLayoutPanel4.Controls.Add(RadioButtonJustificationBeginning, 0, 1)
        TableLayoutPanel4.Controls.Add(TextBoxOffset, 1, 1)
        TableLayoutPanel4.Controls.Add(LabelJustification, 0, 0)
        TableLayoutPanel4.Controls.Add(LabelNumber, 0, 5)
        TableLayoutPanel4.Controls.Add(TextBoxNumber, 1, 5)
        TableLayoutPanel4.Location = New Point(6, 19)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 6
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 10F))
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.Size = New Size(177, 124)
        TableLayoutPanel4.TabIndex = 54
        ' 
        ' TextBoxSpacing
        ' 
        TextBoxSpacing.Anchor = AnchorStyles.Left
        TextBoxSpacing.BackColor = SystemColors.Window
        TextBoxSpacing.GuiHardMetricMin = 0
        TextBoxSpacing.GuiValue = 8.3333333333333339
        TextBoxSpacing.Location = New Point(129, 75)
        TextBoxSpacing.Name = "TextBoxSpacing"
        TextBoxSpacing.Size = New Size(45, 20)
        TextBoxSpacing.TabIndex = 3
        TextBoxSpacing.Text = "100.000"
        TextBoxSpacing.TextAlign = HorizontalAlignment.Right
        ' 
        ' RadioButtonJustificationCenter
        ' 
        RadioButtonJustificationCenter.Anchor = AnchorStyles.Left
        RadioButtonJustificationCenter.AutoSize = True
        RadioButtonJustificationCenter.Location = New Point(3, 42)
        RadioButtonJustificationCenter.Name = "RadioButtonJustificationCenter"
        RadioButtonJustificationCenter.Size = New Size(56, 17)
        RadioButtonJustificationCenter.TabIndex = 61
        RadioButtonJustificationCenter.TabStop = True
        RadioButtonJustificationCenter.Text = "Center"
        RadioButtonJustificationCenter.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonJustificationBeginning
        ' 
        RadioButtonJustificationBeginning.Anchor = AnchorStyles.Left
        RadioButtonJustificationBeginning.AutoSize = True
        RadioButtonJustificationBeginning.Location = New Point(3, 17)
        RadioButtonJustificationBeginning.Name = "RadioButtonJustificationBeginning"
        RadioButtonJustificationBeginning.Size = New Size(120, 17)
        RadioButtonJustificationBeginning.TabIndex = 60
        RadioButtonJustificationBeginning.TabStop = True
        RadioButtonJustificationBeginning.Text = "Bottom / Start offset"
        RadioButtonJustificationBeginning.UseVisualStyleBackColor = True
        ' 
        ' TextBoxOffset
        ' 
        TextBoxOffset.Anchor = AnchorStyles.Left
        TextBoxOffset.BackColor = SystemColors.Window
        TextBoxOffset.GuiHardMetricMin = 0
        TextBoxOffset.GuiValue = 8.3333333333333339
        TextBoxOffset.Location = New Point(129, 16)
        TextBoxOffset.Name = "TextBoxOffset"
        TextBoxOffset.Size = New Size(45, 20)
        TextBoxOffset.TabIndex = 4
        TextBoxOffset.Text = "100.000"
        TextBoxOffset.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabelJustification
        ' 
        LabelJustification.Anchor = AnchorStyles.Left
        LabelJustification.AutoSize = True
        LabelJustification.Location = New Point(3, 0)
        LabelJustification.Name = "LabelJustification"
        LabelJustification.Size = New Size(65, 13)
        LabelJustification.TabIndex = 62
        LabelJustification.Text = "Justification:"
        ' 
        ' LabelNumber
        ' 
        LabelNumber.Anchor = AnchorStyles.Right
        LabelNumber.AutoSize = True
        LabelNumber.Location = New Point(72, 104)
        LabelNumber.Margin = New Padding(3, 0, 10, 0)
        LabelNumber.Name = "LabelNumber"
        LabelNumber.Size = New Size(44, 13)
        LabelNumber.TabIndex = 42
        LabelNumber.Text = "Number"
        ' 
        ' TextBoxNumber
        ' 
        TextBoxNumber.Anchor = AnchorStyles.Left
        TextBoxNumber.BackColor = SystemColors.Window
        TextBoxNumber.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        TextBoxNumber.GuiHardMetricMin = 0
        TextBoxNumber.GuiValue = 0
        TextBoxNumber.Location = New Point(129, 101)
        TextBoxNumber.Name = "TextBoxNumber"
        TextBoxNumber.Size = New Size(45, 20)
        TextBoxNumber.TabIndex = 3
        TextBoxNumber.Text = "0"
        TextBoxNumber.TextAlign = HorizontalAlignment.Right
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(GroupBoxBeamPositioning, 0, 2)
        TableLayoutPanel2.Controls.Add(GroupBoxBeamType, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 3)
        TableLayoutPanel2.Controls.Add(GroupBoxFramingMember, 0, 1)
        TableLayoutPanel2.Location = New Point(12, 12)
        TableLayoutPanel2.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanel2.MinimumSize = New Size(300, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 4
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 50F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(303, 312)
        TableLayoutPanel2.TabIndex = 58
        ' 
        ' GroupBoxBeamPositioning
        ' 
        GroupBoxBeamPositioning.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxBeamPositioning.AutoSize = True
        GroupBoxBeamPositioning.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxBeamPositioning.Controls.Add(TableLayoutPanel4)
        GroupBoxBeamPositioning.Location = New Point(3, 115)
        GroupBoxBeamPositioning.Name = "GroupBoxBeamPositioning"
        GroupBoxBeamPositioning.Padding = New Padding(3, 3, 3, 0)
        GroupBoxBeamPositioning.Size = New Size(297, 159)
        GroupBoxBeamPositioning.TabIndex = 59
        GroupBoxBeamPositioning.TabStop = False
        GroupBoxBeamPositioning.Text = "Beam positioning:"
        ' 
        ' GroupBoxBeamType
        ' 
        GroupBoxBeamType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxBeamType.AutoSize = True
        GroupBoxBeamType.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxBeamType.Controls.Add(ComboBoxBeamType)
        GroupBoxBeamType.Location = New Point(3, 3)
        GroupBoxBeamType.Name = "GroupBoxBeamType"
        GroupBoxBeamType.Padding = New Padding(3, 3, 3, 0)
        GroupBoxBeamType.Size = New Size(297, 56)
        GroupBoxBeamType.TabIndex = 60
        GroupBoxBeamType.TabStop = False
        GroupBoxBeamType.Text = "Beam type"
        ' 
        ' ComboBoxBeamType
        ' 
        ComboBoxBeamType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxBeamType.FormattingEnabled = True
        ComboBoxBeamType.Location = New Point(6, 19)
        ComboBoxBeamType.Name = "ComboBoxBeamType"
        ComboBoxBeamType.Size = New Size(285, 21)
        ComboBoxBeamType.Sorted = True
        ComboBoxBeamType.TabIndex = 54
        ' 
        ' GroupBoxFramingMember
        ' 
        GroupBoxFramingMember.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxFramingMember.AutoSize = True
        GroupBoxFramingMember.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxFramingMember.Controls.Add(TableLayoutPanel5)
        GroupBoxFramingMember.Location = New Point(3, 65)
        GroupBoxFramingMember.Name = "GroupBoxFramingMember"
        GroupBoxFramingMember.Padding = New Padding(3, 3, 3, 0)
        GroupBoxFramingMember.Size = New Size(297, 44)
        GroupBoxFramingMember.TabIndex = 60
        GroupBoxFramingMember.TabStop = False
        GroupBoxFramingMember.Text = "Framing Member"
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.AutoSize = True
        TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel5.ColumnCount = 2
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.Controls.Add(Label1, 0, 0)
        TableLayoutPanel5.Controls.Add(TextBoxFramingMember, 1, 0)
        TableLayoutPanel5.Location = New Point(6, 15)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 1
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.Size = New Size(232, 26)
        TableLayoutPanel5.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(3, 6)
        Label1.Name = "Label1"
        Label1.Size = New Size(120, 13)
        Label1.TabIndex = 1
        Label1.Text = "Framing Member (name)"
        ' 
        ' TextBoxFramingMember
        ' 
        TextBoxFramingMember.Location = New Point(129, 3)
        TextBoxFramingMember.Name = "TextBoxFramingMember"
        TextBoxFramingMember.Size = New Size(100, 20)
        TextBoxFramingMember.TabIndex = 2
        ' 
        ' FormFrameTwoBeams
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        ClientSize = New Size(332, 321)
        Controls.Add(TableLayoutPanel2)
        Controls.Add(TableLayoutPanel3)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        Name = "FormFrameTwoBeams"
        StartPosition = FormStartPosition.Manual
        Text = "Frame Two Beams"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        GroupBoxBeamPositioning.ResumeLayout(False)
        GroupBoxBeamPositioning.PerformLayout()
        GroupBoxBeamType.ResumeLayout(False)
        GroupBoxFramingMember.ResumeLayout(False)
        GroupBoxFramingMember.PerformLayout()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TextBoxSpacing As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBeamB As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBeamH As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelSpacing As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents GroupBoxBeamType As GroupBox
    Friend WithEvents GroupBoxBeamPositioning As GroupBox
    Friend WithEvents RadioButtonJustificationCenter As RadioButton
    Friend WithEvents RadioButtonJustificationBeginning As RadioButton
    Friend WithEvents LabelJustification As Label
    Friend WithEvents LabelB As Label
    Friend WithEvents LabelH As Label
    Friend WithEvents ComboBoxBeamType As ComboBox
    Friend WithEvents GroupBoxFramingMember As GroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxFramingMember As TextBox
    Friend WithEvents LabelNumber As Label
    Friend WithEvents TextBoxNumber As Tallenex.Gui.Forms.GuiTextBox
End Class
End Namespace
