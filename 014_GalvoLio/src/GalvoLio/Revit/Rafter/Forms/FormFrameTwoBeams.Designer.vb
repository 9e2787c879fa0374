Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormFrameTwoBeams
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.TextBoxSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelSpacing = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxOffset = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TextBoxBeamB = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
        Me.TextBoxBeamH = New Tallenex.Gui.Forms.GuiTextBox()
        Me.LabelH = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.MuiLabel1 = New Tallenex.Mui.Forms.MuiLabel()
        Me.ComboBoxBeamType = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonJustificationCenter = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.RadioButtonJustificationBeginning = New Tallenex.Mui.Forms.MuiRadioButton()
        Me.LabelJustification = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxBeamPositioning = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.GroupBoxBeamType = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBoxBeamPositioning.SuspendLayout()
        Me.GroupBoxBeamType.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(195, 275)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 0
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
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSpacing.GuiHardMetricMin = 0R
        Me.TextBoxSpacing.GuiValue = 8.3333333333333339R
        Me.TextBoxSpacing.Location = New System.Drawing.Point(129, 3)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxSpacing.TabIndex = 3
        Me.TextBoxSpacing.Text = "100.000"
        Me.TextBoxSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSpacing
        '
        Me.LabelSpacing.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelSpacing.AutoSize = True
        Me.LabelSpacing.Location = New System.Drawing.Point(70, 6)
        Me.LabelSpacing.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSpacing.Name = "LabelSpacing"
        Me.LabelSpacing.Size = New System.Drawing.Size(46, 13)
        Me.LabelSpacing.TabIndex = 42
        Me.LabelSpacing.Text = "Spacing"
        '
        'TextBoxOffset
        '
        Me.TextBoxOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxOffset.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOffset.GuiHardMetricMin = 0R
        Me.TextBoxOffset.GuiValue = 8.3333333333333339R
        Me.TextBoxOffset.Location = New System.Drawing.Point(129, 52)
        Me.TextBoxOffset.Name = "TextBoxOffset"
        Me.TextBoxOffset.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxOffset.TabIndex = 4
        Me.TextBoxOffset.Text = "100.000"
        Me.TextBoxOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxBeamB
        '
        Me.TextBoxBeamB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxBeamB.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxBeamB.Enabled = False
        Me.TextBoxBeamB.GuiHardMetricMax = 10000R
        Me.TextBoxBeamB.GuiHardMetricMin = 1R
        Me.TextBoxBeamB.GuiValue = 8.3333333333333339R
        Me.TextBoxBeamB.Location = New System.Drawing.Point(79, 43)
        Me.TextBoxBeamB.Name = "TextBoxBeamB"
        Me.TextBoxBeamB.ReadOnly = True
        Me.TextBoxBeamB.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxBeamB.TabIndex = 1
        Me.TextBoxBeamB.Text = "100.000"
        Me.TextBoxBeamB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelB
        '
        Me.LabelB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelB.AutoSize = True
        Me.LabelB.Location = New System.Drawing.Point(53, 46)
        Me.LabelB.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(13, 13)
        Me.LabelB.TabIndex = 47
        Me.LabelB.Text = "b"
        '
        'TextBoxBeamH
        '
        Me.TextBoxBeamH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxBeamH.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxBeamH.Enabled = False
        Me.TextBoxBeamH.GuiHardMetricMax = 10000R
        Me.TextBoxBeamH.GuiHardMetricMin = 1R
        Me.TextBoxBeamH.GuiValue = 8.3333333333333339R
        Me.TextBoxBeamH.Location = New System.Drawing.Point(79, 69)
        Me.TextBoxBeamH.Name = "TextBoxBeamH"
        Me.TextBoxBeamH.ReadOnly = True
        Me.TextBoxBeamH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxBeamH.TabIndex = 2
        Me.TextBoxBeamH.Text = "100.000"
        Me.TextBoxBeamH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelH
        '
        Me.LabelH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelH.AutoSize = True
        Me.LabelH.Location = New System.Drawing.Point(3, 72)
        Me.LabelH.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(63, 13)
        Me.LabelH.TabIndex = 49
        Me.LabelH.Text = "Depth (h, d)"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.LabelB, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxBeamB, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxBeamH, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelH, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.MuiLabel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxBeamType, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(332, 92)
        Me.TableLayoutPanel3.TabIndex = 53
        '
        'MuiLabel1
        '
        Me.MuiLabel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MuiLabel1.AutoSize = True
        Me.MuiLabel1.Location = New System.Drawing.Point(5, 13)
        Me.MuiLabel1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.MuiLabel1.Name = "MuiLabel1"
        Me.MuiLabel1.Size = New System.Drawing.Size(61, 13)
        Me.MuiLabel1.TabIndex = 47
        Me.MuiLabel1.Text = "Beam Type"
        '
        'ComboBoxBeamType
        '
        Me.ComboBoxBeamType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamType.FormattingEnabled = True
        Me.ComboBoxBeamType.Location = New System.Drawing.Point(79, 9)
        Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
        Me.ComboBoxBeamType.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxBeamType.TabIndex = 50
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxSpacing, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelSpacing, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonJustificationCenter, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonJustificationBeginning, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxOffset, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelJustification, 0, 2)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(177, 98)
        Me.TableLayoutPanel4.TabIndex = 54
        '
        'RadioButtonJustificationCenter
        '
        Me.RadioButtonJustificationCenter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonJustificationCenter.AutoSize = True
        Me.RadioButtonJustificationCenter.Location = New System.Drawing.Point(3, 78)
        Me.RadioButtonJustificationCenter.Name = "RadioButtonJustificationCenter"
        Me.RadioButtonJustificationCenter.Size = New System.Drawing.Size(56, 17)
        Me.RadioButtonJustificationCenter.TabIndex = 61
        Me.RadioButtonJustificationCenter.TabStop = True
        Me.RadioButtonJustificationCenter.Text = "Center"
        Me.RadioButtonJustificationCenter.UseVisualStyleBackColor = True
        '
        'RadioButtonJustificationBeginning
        '
        Me.RadioButtonJustificationBeginning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonJustificationBeginning.AutoSize = True
        Me.RadioButtonJustificationBeginning.Location = New System.Drawing.Point(3, 53)
        Me.RadioButtonJustificationBeginning.Name = "RadioButtonJustificationBeginning"
        Me.RadioButtonJustificationBeginning.Size = New System.Drawing.Size(120, 17)
        Me.RadioButtonJustificationBeginning.TabIndex = 60
        Me.RadioButtonJustificationBeginning.TabStop = True
        Me.RadioButtonJustificationBeginning.Text = "Bottom / Start offset"
        Me.RadioButtonJustificationBeginning.UseVisualStyleBackColor = True
        '
        'LabelJustification
        '
        Me.LabelJustification.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelJustification.AutoSize = True
        Me.LabelJustification.Location = New System.Drawing.Point(3, 36)
        Me.LabelJustification.Name = "LabelJustification"
        Me.LabelJustification.Size = New System.Drawing.Size(65, 13)
        Me.LabelJustification.TabIndex = 62
        Me.LabelJustification.Text = "Justification:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxBeamPositioning, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxBeamType, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel2.MinimumSize = New System.Drawing.Size(300, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(350, 307)
        Me.TableLayoutPanel2.TabIndex = 58
        '
        'GroupBoxBeamPositioning
        '
        Me.GroupBoxBeamPositioning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxBeamPositioning.AutoSize = True
        Me.GroupBoxBeamPositioning.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxBeamPositioning.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBoxBeamPositioning.Location = New System.Drawing.Point(3, 136)
        Me.GroupBoxBeamPositioning.Name = "GroupBoxBeamPositioning"
        Me.GroupBoxBeamPositioning.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxBeamPositioning.Size = New System.Drawing.Size(344, 133)
        Me.GroupBoxBeamPositioning.TabIndex = 59
        Me.GroupBoxBeamPositioning.TabStop = False
        Me.GroupBoxBeamPositioning.Text = "Beam positioning:"
        '
        'GroupBoxBeamType
        '
        Me.GroupBoxBeamType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxBeamType.AutoSize = True
        Me.GroupBoxBeamType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxBeamType.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBoxBeamType.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxBeamType.Name = "GroupBoxBeamType"
        Me.GroupBoxBeamType.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxBeamType.Size = New System.Drawing.Size(344, 127)
        Me.GroupBoxBeamType.TabIndex = 60
        Me.GroupBoxBeamType.TabStop = False
        Me.GroupBoxBeamType.Text = "Beam type"
        '
        'FormFrameTwoBeams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(365, 324)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.Name = "FormFrameTwoBeams"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Frame Two Beams"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBoxBeamPositioning.ResumeLayout(False)
        Me.GroupBoxBeamPositioning.PerformLayout()
        Me.GroupBoxBeamType.ResumeLayout(False)
        Me.GroupBoxBeamType.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TextBoxSpacing As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBeamB As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBeamH As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelSpacing As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents GroupBoxBeamType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents GroupBoxBeamPositioning As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonJustificationCenter As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustificationBeginning As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelJustification As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents MuiLabel1 As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamType As ComboBox
End Class
End Namespace
