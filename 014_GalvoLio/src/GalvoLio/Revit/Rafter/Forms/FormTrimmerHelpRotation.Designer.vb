Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormTrimmerHelpRotation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTrimmerHelpRotation))
        TableLayoutPanelMain = New TableLayoutPanel()
        GroupBoxRotation = New Tallenex.Mui.Forms.MuiGroupBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        Panel1 = New Panel()
        PictureBox1 = New PictureBox()
        Panel2 = New Panel()
        PictureBox2 = New PictureBox()
        Panel3 = New Panel()
        PictureBox3 = New PictureBox()
        LabelRotationVertical = New Tallenex.Mui.Forms.MuiLabel()
        LabelRotationHorizontal = New Tallenex.Mui.Forms.MuiLabel()
        LabelRotationCustom = New Tallenex.Mui.Forms.MuiLabel()
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        TableLayoutPanelMain.SuspendLayout()
        GroupBoxRotation.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        Panel1.SuspendLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel2.SuspendLayout()
        CType(PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel3.SuspendLayout()
        CType(PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanelMain
        ' 
        TableLayoutPanelMain.AutoSize = True
        TableLayoutPanelMain.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanelMain.ColumnCount = 1
        TableLayoutPanelMain.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanelMain.Controls.Add(GroupBoxRotation, 0, 0)
        TableLayoutPanelMain.Controls.Add(TableLayoutPanel1, 0, 1)
        TableLayoutPanelMain.Location = New Point(12, 12)
        TableLayoutPanelMain.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        TableLayoutPanelMain.RowCount = 2
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.RowStyles.Add(New RowStyle())
        TableLayoutPanelMain.TabIndex = 58
        ' 
        ' GroupBoxRotation
        ' 
        GroupBoxRotation.AutoSize = True
        GroupBoxRotation.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxRotation.Controls.Add(TableLayoutPanel2)
        GroupBoxRotation.Location = New Point(3, 3)
        GroupBoxRotation.MuiName = "FormTrimmer_GroupBoxRotation"
        GroupBoxRotation.Name = "GroupBoxRotation"
        GroupBoxRotation.Padding = New Padding(3, 3, 3, 0)
        GroupBoxRotation.TabIndex = 59
        GroupBoxRotation.TabStop = False
        GroupBoxRotation.Text = "Rotation"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(Panel1, 0, 0)
        TableLayoutPanel2.Controls.Add(LabelRotationVertical, 1, 0)
        TableLayoutPanel2.Controls.Add(Panel2, 0, 1)
        TableLayoutPanel2.Controls.Add(LabelRotationHorizontal, 1, 1)
        TableLayoutPanel2.Controls.Add(Panel3, 0, 2)
        TableLayoutPanel2.Controls.Add(LabelRotationCustom, 1, 2)
        TableLayoutPanel2.Location = New Point(6, 19)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.TabIndex = 1
        ' 
        ' Panel1
        ' 
        Panel1.AutoSize = True
        Panel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel1.BackColor = Color.FromArgb(CByte(128), CByte(160), CByte(176))
        Panel1.Controls.Add(PictureBox1)
        Panel1.Name = "Panel1"
        Panel1.TabIndex = 61
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(1, 1)
        PictureBox1.Margin = New Padding(1)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 65
        PictureBox1.TabStop = False
        ' 
        ' Panel2
        ' 
        Panel2.AutoSize = True
        Panel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel2.BackColor = Color.FromArgb(CByte(128), CByte(160), CByte(176))
        Panel2.Controls.Add(PictureBox2)
        Panel2.Name = "Panel2"
        Panel2.TabIndex = 62
        ' 
        ' PictureBox2
        ' 
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(1, 1)
        PictureBox2.Margin = New Padding(1)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox2.TabIndex = 65
        PictureBox2.TabStop = False
        ' 
        ' Panel3
        ' 
        Panel3.AutoSize = True
        Panel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel3.BackColor = Color.FromArgb(CByte(128), CByte(160), CByte(176))
        Panel3.Controls.Add(PictureBox3)
        Panel3.Name = "Panel3"
        Panel3.TabIndex = 63
        ' 
        ' PictureBox3
        ' 
        PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), Image)
        PictureBox3.Location = New Point(1, 1)
        PictureBox3.Margin = New Padding(1)
        PictureBox3.Name = "PictureBox3"
        PictureBox3.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox3.TabIndex = 65
        PictureBox3.TabStop = False
        ' 
        ' LabelRotationVertical
        ' 
        LabelRotationVertical.Anchor = AnchorStyles.Left
        LabelRotationVertical.AutoSize = True
        LabelRotationVertical.MuiName = "FormTrimmer_RadioButtonRotationVertical"
        LabelRotationVertical.Name = "LabelRotationVertical"
        LabelRotationVertical.TabIndex = 66
        LabelRotationVertical.Text = "Vertical"
        ' 
        ' LabelRotationHorizontal
        ' 
        LabelRotationHorizontal.Anchor = AnchorStyles.Left
        LabelRotationHorizontal.AutoSize = True
        LabelRotationHorizontal.MuiName = "FormTrimmer_RadioButtonRotationHorizontal"
        LabelRotationHorizontal.Name = "LabelRotationHorizontal"
        LabelRotationHorizontal.TabIndex = 67
        LabelRotationHorizontal.Text = "Horizontal"
        ' 
        ' LabelRotationCustom
        ' 
        LabelRotationCustom.Anchor = AnchorStyles.Left
        LabelRotationCustom.AutoSize = True
        LabelRotationCustom.MuiName = "FormTrimmer_RadioButtonRotationCustom"
        LabelRotationCustom.Name = "LabelRotationCustom"
        LabelRotationCustom.TabIndex = 68
        LabelRotationCustom.Text = "Custom"
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(ButtonOK, 0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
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
        ' FormTrimmerHelpRotation
        ' 
        AcceptButton = ButtonOK
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = ButtonOK
        Controls.Add(TableLayoutPanelMain)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        MuiResource = "&Forms"
        Name = "FormTrimmerHelpRotation"
        StartPosition = FormStartPosition.Manual
        Text = "Trimmer - Rotation"
        TableLayoutPanelMain.ResumeLayout(False)
        TableLayoutPanelMain.PerformLayout()
        GroupBoxRotation.ResumeLayout(False)
        GroupBoxRotation.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        CType(PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Panel3.ResumeLayout(False)
        Panel3.PerformLayout()
        CType(PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents GroupBoxRotation As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents LabelRotationVertical As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents LabelRotationHorizontal As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents LabelRotationCustom As Tallenex.Mui.Forms.MuiLabel
End Class
End Namespace
