Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormTrimmerHelpEndCuts
    Inherits Tallenex.Mui.Forms.MuiForm

    'Форма переопределяет метод Dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTrimmerHelpEndCuts))
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBoxEndCuts = New Tallenex.Mui.Forms.MuiGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.LabelCutNoCut = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCutBisection = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCutBisectionPerpendicular = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCutPerpendicular = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCutByAxis = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.GroupBoxEndCuts.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.AutoSize = True
        Me.TableLayoutPanelMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelMain.ColumnCount = 1
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelMain.Controls.Add(Me.GroupBoxEndCuts, 0, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 2
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(361, 686)
        Me.TableLayoutPanelMain.TabIndex = 58
        '
        'GroupBoxEndCuts
        '
        Me.GroupBoxEndCuts.AutoSize = True
        Me.GroupBoxEndCuts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxEndCuts.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBoxEndCuts.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxEndCuts.MuiName = "FormTrimmer_GroupBoxEndCuts"
        Me.GroupBoxEndCuts.Name = "GroupBoxEndCuts"
        Me.GroupBoxEndCuts.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxEndCuts.Size = New System.Drawing.Size(355, 645)
        Me.GroupBoxEndCuts.TabIndex = 59
        Me.GroupBoxEndCuts.TabStop = False
        Me.GroupBoxEndCuts.Text = "End cuts"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Panel7, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel6, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel8, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel9, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel10, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutNoCut, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutBisection, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutBisectionPerpendicular, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutPerpendicular, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutByAxis, 1, 4)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(343, 610)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel7.Controls.Add(Me.PictureBox1)
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(202, 92)
        Me.Panel7.TabIndex = 69
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 90)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel6.Controls.Add(Me.PictureBox2)
        Me.Panel6.Location = New System.Drawing.Point(3, 101)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(202, 122)
        Me.Panel6.TabIndex = 68
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 120)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 65
        Me.PictureBox2.TabStop = False
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel8.Controls.Add(Me.PictureBox3)
        Me.Panel8.Location = New System.Drawing.Point(3, 229)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(202, 92)
        Me.Panel8.TabIndex = 70
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(200, 90)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 65
        Me.PictureBox3.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel9.Controls.Add(Me.PictureBox4)
        Me.Panel9.Location = New System.Drawing.Point(3, 327)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(202, 137)
        Me.Panel9.TabIndex = 71
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(200, 135)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 65
        Me.PictureBox4.TabStop = False
        '
        'Panel10
        '
        Me.Panel10.AutoSize = True
        Me.Panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel10.Controls.Add(Me.PictureBox5)
        Me.Panel10.Location = New System.Drawing.Point(3, 470)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(202, 137)
        Me.Panel10.TabIndex = 72
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(200, 135)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 65
        Me.PictureBox5.TabStop = False
        '
        'LabelCutNoCut
        '
        Me.LabelCutNoCut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCutNoCut.AutoSize = True
        Me.LabelCutNoCut.Location = New System.Drawing.Point(211, 42)
        Me.LabelCutNoCut.MuiName = "FormTrimmer_RadioButtonCutNoCut"
        Me.LabelCutNoCut.Name = "LabelCutNoCut"
        Me.LabelCutNoCut.Size = New System.Drawing.Size(50, 13)
        Me.LabelCutNoCut.TabIndex = 59
        Me.LabelCutNoCut.Text = "Don't cut"
        '
        'LabelCutBisection
        '
        Me.LabelCutBisection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCutBisection.AutoSize = True
        Me.LabelCutBisection.Location = New System.Drawing.Point(211, 155)
        Me.LabelCutBisection.MuiName = "FormTrimmer_RadioButtonCutBisection"
        Me.LabelCutBisection.Name = "LabelCutBisection"
        Me.LabelCutBisection.Size = New System.Drawing.Size(50, 13)
        Me.LabelCutBisection.TabIndex = 60
        Me.LabelCutBisection.Text = "Bisection"
        '
        'LabelCutBisectionPerpendicular
        '
        Me.LabelCutBisectionPerpendicular.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCutBisectionPerpendicular.AutoSize = True
        Me.LabelCutBisectionPerpendicular.Location = New System.Drawing.Point(211, 268)
        Me.LabelCutBisectionPerpendicular.MuiName = "FormTrimmer_RadioButtonCutBisectionPerpendicular"
        Me.LabelCutBisectionPerpendicular.Name = "LabelCutBisectionPerpendicular"
        Me.LabelCutBisectionPerpendicular.Size = New System.Drawing.Size(129, 13)
        Me.LabelCutBisectionPerpendicular.TabIndex = 61
        Me.LabelCutBisectionPerpendicular.Text = "Perpendicular to bisection"
        '
        'LabelCutPerpendicular
        '
        Me.LabelCutPerpendicular.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCutPerpendicular.AutoSize = True
        Me.LabelCutPerpendicular.Location = New System.Drawing.Point(211, 389)
        Me.LabelCutPerpendicular.MuiName = "FormTrimmer_RadioButtonCutPerpendicular"
        Me.LabelCutPerpendicular.Name = "LabelCutPerpendicular"
        Me.LabelCutPerpendicular.Size = New System.Drawing.Size(126, 13)
        Me.LabelCutPerpendicular.TabIndex = 62
        Me.LabelCutPerpendicular.Text = "Perpendicular to next line"
        '
        'LabelCutByAxis
        '
        Me.LabelCutByAxis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCutByAxis.AutoSize = True
        Me.LabelCutByAxis.Location = New System.Drawing.Point(211, 532)
        Me.LabelCutByAxis.MuiName = "FormTrimmer_RadioButtonCutByAxis"
        Me.LabelCutByAxis.Name = "LabelCutByAxis"
        Me.LabelCutByAxis.Size = New System.Drawing.Size(100, 13)
        Me.LabelCutByAxis.TabIndex = 63
        Me.LabelCutByAxis.Text = "Cut by next line axis"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(282, 654)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(76, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'FormTrimmerHelpEndCuts
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonOK
        Me.ClientSize = New System.Drawing.Size(388, 711)
        Me.Controls.Add(Me.TableLayoutPanelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.Name = "FormTrimmerHelpEndCuts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Trimmer - End Cuts"
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.TableLayoutPanelMain.PerformLayout()
        Me.GroupBoxEndCuts.ResumeLayout(False)
        Me.GroupBoxEndCuts.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelCutNoCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LabelCutBisection As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCutBisectionPerpendicular As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCutPerpendicular As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCutByAxis As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Panel9 As Panel
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents GroupBoxEndCuts As Tallenex.Mui.Forms.MuiGroupBox
End Class
End Namespace
