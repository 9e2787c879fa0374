Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormTrimmerHelpPosInSBS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTrimmerHelpPosInSBS))
        TableLayoutPanelMain = New TableLayoutPanel()
        GroupBoxPositionInBeamSystem = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        Panel7 = New Panel()
        PictureBox1 = New PictureBox()
        Panel6 = New Panel()
        PictureBox2 = New PictureBox()
        LabelHorizontalInside = New Tallenex.Mui.Forms.MuiLabel()
        LabelHorizontalOutside = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        TableLayoutPanelMain.SuspendLayout()
        GroupBoxPositionInBeamSystem.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        Panel7.SuspendLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel6.SuspendLayout()
        CType(PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanelMain
        ' 
        TableLayoutPanelMain.AutoSize = True
        TableLayoutPanelMain.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelMain.ColumnCount = 1
        TableLayoutPanelMain.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelMain.Controls.Add(GroupBoxPositionInBeamSystem, 0, 0)
        TableLayoutPanelMain.Controls.Add(TableLayoutPanel1, 0, 1)
        TableLayoutPanelMain.Location = New Point(12, 12)
        TableLayoutPanelMain.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        TableLayoutPanelMain.RowCount = 2
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.Size = New Size(330, 342)
        TableLayoutPanelMain.TabIndex = 58
        ' 
        ' GroupBoxPositionInBeamSystem
        ' 
        GroupBoxPositionInBeamSystem.AutoSize = True
        GroupBoxPositionInBeamSystem.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxPositionInBeamSystem.Controls.Add(TableLayoutPanel2)
        GroupBoxPositionInBeamSystem.Location = New Point(3, 3)
        GroupBoxPositionInBeamSystem.MuiName = "FormTrimmer_GroupBoxPositionInBeamSystem"
        GroupBoxPositionInBeamSystem.Name = "GroupBoxPositionInBeamSystem"
        GroupBoxPositionInBeamSystem.Padding = New Padding(3, 3, 3, 0)
        GroupBoxPositionInBeamSystem.Size = New Size(324, 301)
        GroupBoxPositionInBeamSystem.TabIndex = 59
        GroupBoxPositionInBeamSystem.TabStop = False
        GroupBoxPositionInBeamSystem.Text = "Position in beam system"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(Panel7, 0, 0)
        TableLayoutPanel2.Controls.Add(Panel6, 0, 1)
        TableLayoutPanel2.Controls.Add(LabelHorizontalInside, 1, 0)
        TableLayoutPanel2.Controls.Add(LabelHorizontalOutside, 1, 1)
        TableLayoutPanel2.Location = New Point(6, 19)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(312, 266)
        TableLayoutPanel2.TabIndex = 1
        ' 
        ' Panel7
        ' 
        Panel7.AutoSize = True
        Panel7.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel7.BackColor = Color.FromArgb(CByte(128), CByte(160), CByte(176))
        Panel7.Controls.Add(PictureBox1)
        Panel7.Location = New Point(3, 3)
        Panel7.Name = "Panel7"
        Panel7.Size = New Size(181, 127)
        Panel7.TabIndex = 69
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(1, 1)
        PictureBox1.Margin = New Padding(1)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(179, 125)
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 65
        PictureBox1.TabStop = False
        ' 
        ' Panel6
        ' 
        Panel6.AutoSize = True
        Panel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel6.BackColor = Color.FromArgb(CByte(128), CByte(160), CByte(176))
        Panel6.Controls.Add(PictureBox2)
        Panel6.Location = New Point(3, 136)
        Panel6.Name = "Panel6"
        Panel6.Size = New Size(181, 127)
        Panel6.TabIndex = 68
        ' 
        ' PictureBox2
        ' 
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(1, 1)
        PictureBox2.Margin = New Padding(1)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(179, 125)
        PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox2.TabIndex = 65
        PictureBox2.TabStop = False
        ' 
        ' LabelHorizontalInside
        ' 
        LabelHorizontalInside.Anchor = AnchorStyles.Left
        LabelHorizontalInside.AutoSize = True
        LabelHorizontalInside.Location = New Point(190, 60)
        LabelHorizontalInside.MuiName = "FormTrimmer_RadioButtonHorizontalInside"
        LabelHorizontalInside.Name = "LabelHorizontalInside"
        LabelHorizontalInside.Size = New Size(111, 13)
        LabelHorizontalInside.TabIndex = 59
        LabelHorizontalInside.Text = "Inside of beam system"
        ' 
        ' LabelHorizontalOutside
        ' 
        LabelHorizontalOutside.Anchor = AnchorStyles.Left
        LabelHorizontalOutside.AutoSize = True
        LabelHorizontalOutside.Location = New Point(190, 193)
        LabelHorizontalOutside.MuiName = "FormTrimmer_RadioButtonHorizontalOutside"
        LabelHorizontalOutside.Name = "LabelHorizontalOutside"
        LabelHorizontalOutside.Size = New Size(119, 13)
        LabelHorizontalOutside.TabIndex = 60
        LabelHorizontalOutside.Text = "Outside of beam system"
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
        TableLayoutPanel1.Location = New Point(251, 310)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(76, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' ButtonOK
        ' 
        ButtonOK.Anchor = AnchorStyles.None
        ButtonOK.AutoSize = True
        ButtonOK.DialogResult = DialogResult.Cancel
        ButtonOK.Location = New Point(3, 3)
        ButtonOK.Name = "ButtonOK"
        ButtonOK.Padding = New Padding(10, 0, 10, 0)
        ButtonOK.Size = New Size(70, 23)
        ButtonOK.TabIndex = 0
        ButtonOK.Text = "OK"
        ' 
        ' FormTrimmerHelpPosInSBS
        ' 
        AcceptButton = ButtonOK
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = ButtonOK
        ClientSize = New Size(441, 393)
        Controls.Add(TableLayoutPanelMain)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        MuiResource = "&Forms"
        Name = "FormTrimmerHelpPosInSBS"
        StartPosition = FormStartPosition.Manual
        Text = "Trimmer - Position in Beam System"
        TableLayoutPanelMain.ResumeLayout(False)
        TableLayoutPanelMain.PerformLayout()
        GroupBoxPositionInBeamSystem.ResumeLayout(False)
        GroupBoxPositionInBeamSystem.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        Panel7.ResumeLayout(False)
        Panel7.PerformLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Panel6.ResumeLayout(False)
        Panel6.PerformLayout()
        CType(PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelHorizontalInside As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents GroupBoxPositionInBeamSystem As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents LabelHorizontalOutside As Tallenex.Mui.Forms.MuiLabel
End Class
End Namespace
