Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormSleeper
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
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        TextBoxBeamB = New Tallenex.Gui.Forms.GuiTextBox()
        LabelB = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxBeamH = New Tallenex.Gui.Forms.GuiTextBox()
        LabelH = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel3 = New TableLayoutPanel()
        MuiLabel1 = New Tallenex.Mui.Forms.MuiLabel()
        ComboBoxBeamType = New ComboBox()
        ButtonPickSlopeBeam = New Tallenex.Mui.Forms.MuiButton()
        TextBoxRotationAngle = New Tallenex.Gui.Forms.GuiTextBox()
        TableLayoutPanelMain = New TableLayoutPanel()
        GroupBoxBeamType = New Tallenex.Mui.Forms.MuiGroupBox()
        GroupBoxCutAngles = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel4 = New TableLayoutPanel()
        LabelCutAngleOnStart = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxCutAngleStart = New Tallenex.Gui.Forms.GuiTextBox()
        TextBoxCutAngleEnd = New Tallenex.Gui.Forms.GuiTextBox()
        LabelCutAngleOnEnd = New Tallenex.Mui.Forms.MuiLabel()
        GroupBoxLayOnSlope = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel5 = New TableLayoutPanel()
        LabelRotationAngle = New Tallenex.Mui.Forms.MuiLabel()
        LabelSlopeAngle = New Tallenex.Mui.Forms.MuiLabel()
        TextBoxLayOnSlopeAngle = New Tallenex.Gui.Forms.GuiTextBox()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        TableLayoutPanelMain.SuspendLayout()
        GroupBoxBeamType.SuspendLayout()
        GroupBoxCutAngles.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        GroupBoxLayOnSlope.SuspendLayout()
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
        TableLayoutPanel1.Location = New Point(193, 335)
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
        ' TextBoxBeamB
        ' 
        TextBoxBeamB.Anchor = AnchorStyles.Left
        TextBoxBeamB.BackColor = SystemColors.Control
        TextBoxBeamB.Enabled = False
        TextBoxBeamB.GuiHardMetricMax = 10000.0R
        TextBoxBeamB.GuiHardMetricMin = 1.0R
        TextBoxBeamB.GuiValue = 8.3333333333333339R
        TextBoxBeamB.Location = New Point(77, 30)
        TextBoxBeamB.Name = "TextBoxBeamB"
        TextBoxBeamB.ReadOnly = True
        TextBoxBeamB.Size = New Size(45, 20)
        TextBoxBeamB.TabIndex = 1
        TextBoxBeamB.Text = "100.000"
        TextBoxBeamB.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabelB
        ' 
        LabelB.Anchor = AnchorStyles.Right
        LabelB.AutoSize = True
        LabelB.Location = New Point(51, 33)
        LabelB.Margin = New Padding(3, 0, 10, 0)
        LabelB.Name = "LabelB"
        LabelB.Size = New Size(13, 13)
        LabelB.TabIndex = 47
        LabelB.Text = "b"
        ' 
        ' TextBoxBeamH
        ' 
        TextBoxBeamH.Anchor = AnchorStyles.Left
        TextBoxBeamH.BackColor = SystemColors.Control
        TextBoxBeamH.Enabled = False
        TextBoxBeamH.GuiHardMetricMax = 10000.0R
        TextBoxBeamH.GuiHardMetricMin = 1.0R
        TextBoxBeamH.GuiValue = 8.3333333333333339R
        TextBoxBeamH.Location = New Point(77, 56)
        TextBoxBeamH.Name = "TextBoxBeamH"
        TextBoxBeamH.ReadOnly = True
        TextBoxBeamH.Size = New Size(45, 20)
        TextBoxBeamH.TabIndex = 2
        TextBoxBeamH.Text = "100.000"
        TextBoxBeamH.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabelH
        ' 
        LabelH.Anchor = AnchorStyles.Right
        LabelH.AutoSize = True
        LabelH.Location = New Point(36, 59)
        LabelH.Margin = New Padding(3, 0, 10, 0)
        LabelH.Name = "LabelH"
        LabelH.Size = New Size(28, 13)
        LabelH.TabIndex = 49
        LabelH.Text = "Depth (h, d)"
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(LabelB, 0, 1)
        TableLayoutPanel3.Controls.Add(TextBoxBeamB, 1, 1)
        TableLayoutPanel3.Controls.Add(TextBoxBeamH, 1, 2)
        TableLayoutPanel3.Controls.Add(LabelH, 0, 2)
        TableLayoutPanel3.Controls.Add(MuiLabel1, 0, 0)
        TableLayoutPanel3.Controls.Add(ComboBoxBeamType, 1, 0)
        TableLayoutPanel3.Location = New Point(6, 19)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 3
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(330, 79)
        TableLayoutPanel3.TabIndex = 53
        ' 
        ' MuiLabel1
        ' 
        MuiLabel1.Anchor = AnchorStyles.Right
        MuiLabel1.AutoSize = True
        MuiLabel1.Location = New Point(3, 7)
        MuiLabel1.Margin = New Padding(3, 0, 10, 0)
        MuiLabel1.Name = "MuiLabel1"
        MuiLabel1.Size = New Size(61, 13)
        MuiLabel1.TabIndex = 47
        MuiLabel1.Text = "Beam Type"
        ' 
        ' ComboBoxBeamType
        ' 
        ComboBoxBeamType.Anchor = AnchorStyles.Left
        ComboBoxBeamType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxBeamType.FormattingEnabled = True
        ComboBoxBeamType.Location = New Point(77, 3)
        ComboBoxBeamType.Name = "ComboBoxBeamType"
        ComboBoxBeamType.Size = New Size(250, 21)
        ComboBoxBeamType.TabIndex = 50
        ' 
        ' ButtonPickSlopeBeam
        ' 
        ButtonPickSlopeBeam.AutoSize = True
        ButtonPickSlopeBeam.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ButtonPickSlopeBeam.Location = New Point(6, 19)
        ButtonPickSlopeBeam.MaximumSize = New Size(0, 20)
        ButtonPickSlopeBeam.Name = "ButtonPickSlopeBeam"
        ButtonPickSlopeBeam.Size = New Size(107, 20)
        ButtonPickSlopeBeam.TabIndex = 57
        ButtonPickSlopeBeam.Text = "Pick Slope Beam..."
        ButtonPickSlopeBeam.UseVisualStyleBackColor = True
        ' 
        ' TextBoxRotationAngle
        ' 
        TextBoxRotationAngle.Anchor = AnchorStyles.Left
        TextBoxRotationAngle.BackColor = SystemColors.Control
        TextBoxRotationAngle.GuiHardMetricMax = 180.0R
        TextBoxRotationAngle.GuiHardMetricMin = -180.0R
        TextBoxRotationAngle.GuiUnitType = Tallenex.Gui.MyUnitType.Angle
        TextBoxRotationAngle.GuiValue = 0.0R
        TextBoxRotationAngle.Location = New Point(85, 3)
        TextBoxRotationAngle.Name = "TextBoxRotationAngle"
        TextBoxRotationAngle.ReadOnly = True
        TextBoxRotationAngle.Size = New Size(50, 20)
        TextBoxRotationAngle.TabIndex = 56
        TextBoxRotationAngle.Text = "0.000"
        TextBoxRotationAngle.TextAlign = HorizontalAlignment.Right
        ' 
        ' TableLayoutPanelMain
        ' 
        TableLayoutPanelMain.AutoSize = True
        TableLayoutPanelMain.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelMain.ColumnCount = 1
        TableLayoutPanelMain.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelMain.Controls.Add(GroupBoxBeamType, 0, 0)
        TableLayoutPanelMain.Controls.Add(TableLayoutPanel1, 0, 3)
        TableLayoutPanelMain.Controls.Add(GroupBoxCutAngles, 0, 2)
        TableLayoutPanelMain.Controls.Add(GroupBoxLayOnSlope, 0, 1)
        TableLayoutPanelMain.Location = New Point(12, 12)
        TableLayoutPanelMain.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanelMain.MinimumSize = New Size(300, 0)
        TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        TableLayoutPanelMain.RowCount = 4
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanelMain.Size = New Size(348, 367)
        TableLayoutPanelMain.TabIndex = 58
        ' 
        ' GroupBoxBeamType
        ' 
        GroupBoxBeamType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxBeamType.AutoSize = True
        GroupBoxBeamType.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxBeamType.Controls.Add(TableLayoutPanel3)
        GroupBoxBeamType.Location = New Point(3, 3)
        GroupBoxBeamType.Name = "GroupBoxBeamType"
        GroupBoxBeamType.Padding = New Padding(3, 3, 3, 0)
        GroupBoxBeamType.Size = New Size(342, 114)
        GroupBoxBeamType.TabIndex = 59
        GroupBoxBeamType.TabStop = False
        GroupBoxBeamType.Text = "Beam type"
        ' 
        ' GroupBoxCutAngles
        ' 
        GroupBoxCutAngles.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxCutAngles.AutoSize = True
        GroupBoxCutAngles.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxCutAngles.Controls.Add(TableLayoutPanel4)
        GroupBoxCutAngles.Location = New Point(3, 242)
        GroupBoxCutAngles.Name = "GroupBoxCutAngles"
        GroupBoxCutAngles.Padding = New Padding(3, 3, 3, 0)
        GroupBoxCutAngles.Size = New Size(342, 87)
        GroupBoxCutAngles.TabIndex = 60
        GroupBoxCutAngles.TabStop = False
        GroupBoxCutAngles.Text = "Cut angles"
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.AutoSize = True
        TableLayoutPanel4.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.Controls.Add(LabelCutAngleOnStart, 0, 0)
        TableLayoutPanel4.Controls.Add(TextBoxCutAngleStart, 1, 0)
        TableLayoutPanel4.Controls.Add(TextBoxCutAngleEnd, 1, 1)
        TableLayoutPanel4.Controls.Add(LabelCutAngleOnEnd, 0, 1)
        TableLayoutPanel4.Location = New Point(6, 19)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 2
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.Size = New Size(154, 52)
        TableLayoutPanel4.TabIndex = 54
        ' 
        ' LabelCutAngleOnStart
        ' 
        LabelCutAngleOnStart.Anchor = AnchorStyles.Left
        LabelCutAngleOnStart.AutoSize = True
        LabelCutAngleOnStart.Location = New Point(3, 6)
        LabelCutAngleOnStart.Margin = New Padding(3, 0, 10, 0)
        LabelCutAngleOnStart.Name = "LabelCutAngleOnStart"
        LabelCutAngleOnStart.Size = New Size(90, 13)
        LabelCutAngleOnStart.TabIndex = 47
        LabelCutAngleOnStart.Text = "Cut angle on start"
        ' 
        ' TextBoxCutAngleStart
        ' 
        TextBoxCutAngleStart.Anchor = AnchorStyles.Left
        TextBoxCutAngleStart.BackColor = SystemColors.Window
        TextBoxCutAngleStart.GuiHardMetricMax = 89.0R
        TextBoxCutAngleStart.GuiHardMetricMin = -89.0R
        TextBoxCutAngleStart.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        TextBoxCutAngleStart.GuiValue = 0.0R
        TextBoxCutAngleStart.Location = New Point(106, 3)
        TextBoxCutAngleStart.Name = "TextBoxCutAngleStart"
        TextBoxCutAngleStart.Size = New Size(45, 20)
        TextBoxCutAngleStart.TabIndex = 1
        TextBoxCutAngleStart.Text = "0.000"
        TextBoxCutAngleStart.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxCutAngleEnd
        ' 
        TextBoxCutAngleEnd.Anchor = AnchorStyles.Left
        TextBoxCutAngleEnd.BackColor = SystemColors.Window
        TextBoxCutAngleEnd.GuiHardMetricMax = 89.0R
        TextBoxCutAngleEnd.GuiHardMetricMin = -89.0R
        TextBoxCutAngleEnd.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        TextBoxCutAngleEnd.GuiValue = 0.0R
        TextBoxCutAngleEnd.Location = New Point(106, 29)
        TextBoxCutAngleEnd.Name = "TextBoxCutAngleEnd"
        TextBoxCutAngleEnd.Size = New Size(45, 20)
        TextBoxCutAngleEnd.TabIndex = 2
        TextBoxCutAngleEnd.Text = "0.000"
        TextBoxCutAngleEnd.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabelCutAngleOnEnd
        ' 
        LabelCutAngleOnEnd.Anchor = AnchorStyles.Left
        LabelCutAngleOnEnd.AutoSize = True
        LabelCutAngleOnEnd.Location = New Point(3, 32)
        LabelCutAngleOnEnd.Margin = New Padding(3, 0, 10, 0)
        LabelCutAngleOnEnd.Name = "LabelCutAngleOnEnd"
        LabelCutAngleOnEnd.Size = New Size(88, 13)
        LabelCutAngleOnEnd.TabIndex = 49
        LabelCutAngleOnEnd.Text = "Cut angle on end"
        ' 
        ' GroupBoxLayOnSlope
        ' 
        GroupBoxLayOnSlope.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxLayOnSlope.AutoSize = True
        GroupBoxLayOnSlope.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxLayOnSlope.Controls.Add(TableLayoutPanel5)
        GroupBoxLayOnSlope.Controls.Add(ButtonPickSlopeBeam)
        GroupBoxLayOnSlope.Location = New Point(3, 123)
        GroupBoxLayOnSlope.Name = "GroupBoxLayOnSlope"
        GroupBoxLayOnSlope.Padding = New Padding(3, 3, 3, 0)
        GroupBoxLayOnSlope.Size = New Size(342, 113)
        GroupBoxLayOnSlope.TabIndex = 61
        GroupBoxLayOnSlope.TabStop = False
        GroupBoxLayOnSlope.Text = "Lay on slope"
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.AutoSize = True
        TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel5.ColumnCount = 2
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.Controls.Add(LabelRotationAngle, 0, 0)
        TableLayoutPanel5.Controls.Add(LabelSlopeAngle, 0, 1)
        TableLayoutPanel5.Controls.Add(TextBoxRotationAngle, 1, 0)
        TableLayoutPanel5.Controls.Add(TextBoxLayOnSlopeAngle, 1, 1)
        TableLayoutPanel5.Location = New Point(6, 45)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 2
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.Size = New Size(138, 52)
        TableLayoutPanel5.TabIndex = 60
        ' 
        ' LabelRotationAngle
        ' 
        LabelRotationAngle.Anchor = AnchorStyles.Left
        LabelRotationAngle.AutoSize = True
        LabelRotationAngle.Location = New Point(3, 6)
        LabelRotationAngle.Name = "LabelRotationAngle"
        LabelRotationAngle.Size = New Size(76, 13)
        LabelRotationAngle.TabIndex = 58
        LabelRotationAngle.Text = "Rotation angle"
        ' 
        ' LabelSlopeAngle
        ' 
        LabelSlopeAngle.Anchor = AnchorStyles.Left
        LabelSlopeAngle.AutoSize = True
        LabelSlopeAngle.Location = New Point(3, 32)
        LabelSlopeAngle.Name = "LabelSlopeAngle"
        LabelSlopeAngle.Size = New Size(63, 13)
        LabelSlopeAngle.TabIndex = 59
        LabelSlopeAngle.Text = "Slope angle"
        ' 
        ' TextBoxLayOnSlopeAngle
        ' 
        TextBoxLayOnSlopeAngle.Anchor = AnchorStyles.Left
        TextBoxLayOnSlopeAngle.BackColor = SystemColors.Control
        TextBoxLayOnSlopeAngle.GuiHardMetricMax = 89.0R
        TextBoxLayOnSlopeAngle.GuiHardMetricMin = 0.0R
        TextBoxLayOnSlopeAngle.GuiUnitType = Tallenex.Gui.MyUnitType.SlopeAngle
        TextBoxLayOnSlopeAngle.GuiValue = 0.0R
        TextBoxLayOnSlopeAngle.Location = New Point(85, 29)
        TextBoxLayOnSlopeAngle.Name = "TextBoxLayOnSlopeAngle"
        TextBoxLayOnSlopeAngle.ReadOnly = True
        TextBoxLayOnSlopeAngle.Size = New Size(50, 20)
        TextBoxLayOnSlopeAngle.TabIndex = 60
        TextBoxLayOnSlopeAngle.Text = "0.000"
        TextBoxLayOnSlopeAngle.TextAlign = HorizontalAlignment.Right
        ' 
        ' FormSleeper
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = ButtonCancel
        ClientSize = New Size(418, 433)
        Controls.Add(TableLayoutPanelMain)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        MuiResource = "&Forms"
        Name = "FormSleeper"
        StartPosition = FormStartPosition.Manual
        Text = "Sleeper"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        TableLayoutPanelMain.ResumeLayout(False)
        TableLayoutPanelMain.PerformLayout()
        GroupBoxBeamType.ResumeLayout(False)
        GroupBoxBeamType.PerformLayout()
        GroupBoxCutAngles.ResumeLayout(False)
        GroupBoxCutAngles.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        GroupBoxLayOnSlope.ResumeLayout(False)
        GroupBoxLayOnSlope.PerformLayout()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TextBoxBeamB As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBeamH As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents TextBoxRotationAngle As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonPickSlopeBeam As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents GroupBoxBeamType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents GroupBoxCutAngles As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents LabelCutAngleOnStart As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxCutAngleStart As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxCutAngleEnd As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelCutAngleOnEnd As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxLayOnSlope As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents LabelRotationAngle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSlopeAngle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxLayOnSlopeAngle As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents MuiLabel1 As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamType As ComboBox
End Class
End Namespace
