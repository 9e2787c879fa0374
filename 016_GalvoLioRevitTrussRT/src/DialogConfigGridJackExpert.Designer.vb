Imports Tallenex.Revit.Libs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DialogConfigGridJackExpert
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogConfigGridJackExpert))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PictureBoxBEV = New System.Windows.Forms.PictureBox()
        Me.LabelMinLengthBEV = New System.Windows.Forms.Label()
        Me.TextBoxMinLengthBEV = New System.Windows.Forms.TextBox()
        Me.PictureBoxBMD = New System.Windows.Forms.PictureBox()
        Me.PictureBoxBMV = New System.Windows.Forms.PictureBox()
        Me.TextBoxMinLengthBMV = New System.Windows.Forms.TextBox()
        Me.LabelMinLengthBMV = New System.Windows.Forms.Label()
        Me.TextBoxMinLengthBMD = New System.Windows.Forms.TextBox()
        Me.LabelMinLengthBMD = New System.Windows.Forms.Label()
        Me.PictureBoxTEV = New System.Windows.Forms.PictureBox()
        Me.LabelMinLengthTEV = New System.Windows.Forms.Label()
        Me.TextBoxMinLengthTEV = New System.Windows.Forms.TextBox()
        Me.CheckBoxMinLengthControl = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOnTEV = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOnBMV = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOnBMD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOnBEV = New System.Windows.Forms.CheckBox()
        Me.CheckBoxJackExpert = New System.Windows.Forms.CheckBox()
        Me.TextBoxJackTrussTypeControlNumber = New System.Windows.Forms.TextBox()
        Me.LabelJackTrussTypeControlNumber = New System.Windows.Forms.Label()
        Me.LabelBEV = New System.Windows.Forms.Label()
        Me.LabelBMD = New System.Windows.Forms.Label()
        Me.LabelBMV = New System.Windows.Forms.Label()
        Me.LabelTEV = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxBEV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxBMD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxBMV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxTEV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(472, 295)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'PictureBoxBEV
        '
        Me.PictureBoxBEV.Image = CType(resources.GetObject("PictureBoxBEV.Image"), System.Drawing.Image)
        Me.PictureBoxBEV.Location = New System.Drawing.Point(274, 72)
        Me.PictureBoxBEV.Name = "PictureBoxBEV"
        Me.PictureBoxBEV.Size = New System.Drawing.Size(208, 51)
        Me.PictureBoxBEV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxBEV.TabIndex = 29
        Me.PictureBoxBEV.TabStop = False
        '
        'LabelMinLengthBEV
        '
        Me.LabelMinLengthBEV.AutoSize = True
        Me.LabelMinLengthBEV.Location = New System.Drawing.Point(488, 92)
        Me.LabelMinLengthBEV.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelMinLengthBEV.Name = "LabelMinLengthBEV"
        Me.LabelMinLengthBEV.Size = New System.Drawing.Size(59, 13)
        Me.LabelMinLengthBEV.TabIndex = 38
        Me.LabelMinLengthBEV.Text = "Min. length"
        '
        'TextBoxMinLengthBEV
        '
        Me.TextBoxMinLengthBEV.Location = New System.Drawing.Point(560, 89)
        Me.TextBoxMinLengthBEV.Name = "TextBoxMinLengthBEV"
        Me.TextBoxMinLengthBEV.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxMinLengthBEV.TabIndex = 5
        Me.TextBoxMinLengthBEV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBoxBMD
        '
        Me.PictureBoxBMD.Image = CType(resources.GetObject("PictureBoxBMD.Image"), System.Drawing.Image)
        Me.PictureBoxBMD.Location = New System.Drawing.Point(274, 129)
        Me.PictureBoxBMD.Name = "PictureBoxBMD"
        Me.PictureBoxBMD.Size = New System.Drawing.Size(208, 51)
        Me.PictureBoxBMD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxBMD.TabIndex = 39
        Me.PictureBoxBMD.TabStop = False
        '
        'PictureBoxBMV
        '
        Me.PictureBoxBMV.Image = CType(resources.GetObject("PictureBoxBMV.Image"), System.Drawing.Image)
        Me.PictureBoxBMV.Location = New System.Drawing.Point(274, 186)
        Me.PictureBoxBMV.Name = "PictureBoxBMV"
        Me.PictureBoxBMV.Size = New System.Drawing.Size(208, 51)
        Me.PictureBoxBMV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxBMV.TabIndex = 40
        Me.PictureBoxBMV.TabStop = False
        '
        'TextBoxMinLengthBMV
        '
        Me.TextBoxMinLengthBMV.Location = New System.Drawing.Point(560, 203)
        Me.TextBoxMinLengthBMV.Name = "TextBoxMinLengthBMV"
        Me.TextBoxMinLengthBMV.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxMinLengthBMV.TabIndex = 9
        Me.TextBoxMinLengthBMV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelMinLengthBMV
        '
        Me.LabelMinLengthBMV.AutoSize = True
        Me.LabelMinLengthBMV.Location = New System.Drawing.Point(488, 206)
        Me.LabelMinLengthBMV.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelMinLengthBMV.Name = "LabelMinLengthBMV"
        Me.LabelMinLengthBMV.Size = New System.Drawing.Size(59, 13)
        Me.LabelMinLengthBMV.TabIndex = 51
        Me.LabelMinLengthBMV.Text = "Min. length"
        '
        'TextBoxMinLengthBMD
        '
        Me.TextBoxMinLengthBMD.Location = New System.Drawing.Point(560, 146)
        Me.TextBoxMinLengthBMD.Name = "TextBoxMinLengthBMD"
        Me.TextBoxMinLengthBMD.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxMinLengthBMD.TabIndex = 7
        Me.TextBoxMinLengthBMD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelMinLengthBMD
        '
        Me.LabelMinLengthBMD.AutoSize = True
        Me.LabelMinLengthBMD.Location = New System.Drawing.Point(488, 149)
        Me.LabelMinLengthBMD.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelMinLengthBMD.Name = "LabelMinLengthBMD"
        Me.LabelMinLengthBMD.Size = New System.Drawing.Size(59, 13)
        Me.LabelMinLengthBMD.TabIndex = 53
        Me.LabelMinLengthBMD.Text = "Min. length"
        '
        'PictureBoxTEV
        '
        Me.PictureBoxTEV.Image = CType(resources.GetObject("PictureBoxTEV.Image"), System.Drawing.Image)
        Me.PictureBoxTEV.Location = New System.Drawing.Point(274, 243)
        Me.PictureBoxTEV.Name = "PictureBoxTEV"
        Me.PictureBoxTEV.Size = New System.Drawing.Size(208, 51)
        Me.PictureBoxTEV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxTEV.TabIndex = 41
        Me.PictureBoxTEV.TabStop = False
        '
        'LabelMinLengthTEV
        '
        Me.LabelMinLengthTEV.AutoSize = True
        Me.LabelMinLengthTEV.Location = New System.Drawing.Point(488, 263)
        Me.LabelMinLengthTEV.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelMinLengthTEV.Name = "LabelMinLengthTEV"
        Me.LabelMinLengthTEV.Size = New System.Drawing.Size(59, 13)
        Me.LabelMinLengthTEV.TabIndex = 49
        Me.LabelMinLengthTEV.Text = "Min. length"
        '
        'TextBoxMinLengthTEV
        '
        Me.TextBoxMinLengthTEV.Location = New System.Drawing.Point(560, 260)
        Me.TextBoxMinLengthTEV.Name = "TextBoxMinLengthTEV"
        Me.TextBoxMinLengthTEV.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxMinLengthTEV.TabIndex = 11
        Me.TextBoxMinLengthTEV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBoxMinLengthControl
        '
        Me.CheckBoxMinLengthControl.AutoSize = True
        Me.CheckBoxMinLengthControl.Location = New System.Drawing.Point(398, 40)
        Me.CheckBoxMinLengthControl.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.CheckBoxMinLengthControl.Name = "CheckBoxMinLengthControl"
        Me.CheckBoxMinLengthControl.Size = New System.Drawing.Size(196, 17)
        Me.CheckBoxMinLengthControl.TabIndex = 3
        Me.CheckBoxMinLengthControl.Text = "Define min. length of basic elements"
        Me.CheckBoxMinLengthControl.UseVisualStyleBackColor = True
        '
        'CheckBoxOnTEV
        '
        Me.CheckBoxOnTEV.AutoSize = True
        Me.CheckBoxOnTEV.Location = New System.Drawing.Point(12, 243)
        Me.CheckBoxOnTEV.Name = "CheckBoxOnTEV"
        Me.CheckBoxOnTEV.Size = New System.Drawing.Size(45, 17)
        Me.CheckBoxOnTEV.TabIndex = 10
        Me.CheckBoxOnTEV.Text = "Add"
        Me.CheckBoxOnTEV.UseVisualStyleBackColor = True
        '
        'CheckBoxOnBMV
        '
        Me.CheckBoxOnBMV.AutoSize = True
        Me.CheckBoxOnBMV.Location = New System.Drawing.Point(12, 186)
        Me.CheckBoxOnBMV.Name = "CheckBoxOnBMV"
        Me.CheckBoxOnBMV.Size = New System.Drawing.Size(45, 17)
        Me.CheckBoxOnBMV.TabIndex = 8
        Me.CheckBoxOnBMV.Text = "Add"
        Me.CheckBoxOnBMV.UseVisualStyleBackColor = True
        '
        'CheckBoxOnBMD
        '
        Me.CheckBoxOnBMD.AutoSize = True
        Me.CheckBoxOnBMD.Location = New System.Drawing.Point(12, 129)
        Me.CheckBoxOnBMD.Name = "CheckBoxOnBMD"
        Me.CheckBoxOnBMD.Size = New System.Drawing.Size(45, 17)
        Me.CheckBoxOnBMD.TabIndex = 6
        Me.CheckBoxOnBMD.Text = "Add"
        Me.CheckBoxOnBMD.UseVisualStyleBackColor = True
        '
        'CheckBoxOnBEV
        '
        Me.CheckBoxOnBEV.AutoSize = True
        Me.CheckBoxOnBEV.Location = New System.Drawing.Point(12, 72)
        Me.CheckBoxOnBEV.Name = "CheckBoxOnBEV"
        Me.CheckBoxOnBEV.Size = New System.Drawing.Size(45, 17)
        Me.CheckBoxOnBEV.TabIndex = 4
        Me.CheckBoxOnBEV.Text = "Add"
        Me.CheckBoxOnBEV.UseVisualStyleBackColor = True
        '
        'CheckBoxJackExpert
        '
        Me.CheckBoxJackExpert.AutoSize = True
        Me.CheckBoxJackExpert.Location = New System.Drawing.Point(12, 40)
        Me.CheckBoxJackExpert.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.CheckBoxJackExpert.Name = "CheckBoxJackExpert"
        Me.CheckBoxJackExpert.Size = New System.Drawing.Size(201, 17)
        Me.CheckBoxJackExpert.TabIndex = 2
        Me.CheckBoxJackExpert.Text = "Add elemens by possibility in situation"
        Me.CheckBoxJackExpert.UseVisualStyleBackColor = True
        '
        'TextBoxJackTrussTypeControlNumber
        '
        Me.TextBoxJackTrussTypeControlNumber.Location = New System.Drawing.Point(253, 12)
        Me.TextBoxJackTrussTypeControlNumber.Name = "TextBoxJackTrussTypeControlNumber"
        Me.TextBoxJackTrussTypeControlNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxJackTrussTypeControlNumber.TabIndex = 1
        Me.TextBoxJackTrussTypeControlNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelJackTrussTypeControlNumber
        '
        Me.LabelJackTrussTypeControlNumber.AutoSize = True
        Me.LabelJackTrussTypeControlNumber.Location = New System.Drawing.Point(13, 15)
        Me.LabelJackTrussTypeControlNumber.Name = "LabelJackTrussTypeControlNumber"
        Me.LabelJackTrussTypeControlNumber.Size = New System.Drawing.Size(234, 13)
        Me.LabelJackTrussTypeControlNumber.TabIndex = 54
        Me.LabelJackTrussTypeControlNumber.Text = "Apply this configuration to side jack from number"
        '
        'LabelBEV
        '
        Me.LabelBEV.AutoSize = True
        Me.LabelBEV.Location = New System.Drawing.Point(12, 92)
        Me.LabelBEV.Margin = New System.Windows.Forms.Padding(3, 0, 15, 0)
        Me.LabelBEV.Name = "LabelBEV"
        Me.LabelBEV.Size = New System.Drawing.Size(223, 13)
        Me.LabelBEV.TabIndex = 56
        Me.LabelBEV.Text = "Vertical web at the end of bottom chord (BEV)"
        '
        'LabelBMD
        '
        Me.LabelBMD.AutoSize = True
        Me.LabelBMD.Location = New System.Drawing.Point(12, 149)
        Me.LabelBMD.Margin = New System.Windows.Forms.Padding(3, 0, 15, 0)
        Me.LabelBMD.Name = "LabelBMD"
        Me.LabelBMD.Size = New System.Drawing.Size(244, 13)
        Me.LabelBMD.TabIndex = 57
        Me.LabelBMD.Text = "Diagonal web in the middle of bottom chord (BMD)"
        '
        'LabelBMV
        '
        Me.LabelBMV.AutoSize = True
        Me.LabelBMV.Location = New System.Drawing.Point(12, 206)
        Me.LabelBMV.Margin = New System.Windows.Forms.Padding(3, 0, 15, 0)
        Me.LabelBMV.Name = "LabelBMV"
        Me.LabelBMV.Size = New System.Drawing.Size(236, 13)
        Me.LabelBMV.TabIndex = 58
        Me.LabelBMV.Text = "Vertical web in the middle of bottom chord (BMV)"
        '
        'LabelTEV
        '
        Me.LabelTEV.AutoSize = True
        Me.LabelTEV.Location = New System.Drawing.Point(12, 263)
        Me.LabelTEV.Margin = New System.Windows.Forms.Padding(3, 0, 15, 0)
        Me.LabelTEV.Name = "LabelTEV"
        Me.LabelTEV.Size = New System.Drawing.Size(223, 13)
        Me.LabelTEV.TabIndex = 59
        Me.LabelTEV.Text = "Vertical web based on end of top chord (TEV)"
        '
        'DialogConfigGridJackExpert
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 336)
        Me.Controls.Add(Me.LabelTEV)
        Me.Controls.Add(Me.LabelBMV)
        Me.Controls.Add(Me.LabelBMD)
        Me.Controls.Add(Me.LabelBEV)
        Me.Controls.Add(Me.TextBoxJackTrussTypeControlNumber)
        Me.Controls.Add(Me.LabelJackTrussTypeControlNumber)
        Me.Controls.Add(Me.TextBoxMinLengthBMD)
        Me.Controls.Add(Me.LabelMinLengthBMD)
        Me.Controls.Add(Me.TextBoxMinLengthBMV)
        Me.Controls.Add(Me.LabelMinLengthBMV)
        Me.Controls.Add(Me.TextBoxMinLengthTEV)
        Me.Controls.Add(Me.LabelMinLengthTEV)
        Me.Controls.Add(Me.CheckBoxOnTEV)
        Me.Controls.Add(Me.CheckBoxOnBMV)
        Me.Controls.Add(Me.CheckBoxOnBMD)
        Me.Controls.Add(Me.CheckBoxOnBEV)
        Me.Controls.Add(Me.CheckBoxMinLengthControl)
        Me.Controls.Add(Me.CheckBoxJackExpert)
        Me.Controls.Add(Me.PictureBoxTEV)
        Me.Controls.Add(Me.PictureBoxBMV)
        Me.Controls.Add(Me.PictureBoxBMD)
        Me.Controls.Add(Me.TextBoxMinLengthBEV)
        Me.Controls.Add(Me.LabelMinLengthBEV)
        Me.Controls.Add(Me.PictureBoxBEV)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(50, 50)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogConfigGridJackExpert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Jack expert configuration"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBoxBEV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxBMD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxBMV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxTEV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents PictureBoxBEV As PictureBox
    Friend WithEvents LabelMinLengthBEV As Label
    Friend WithEvents TextBoxMinLengthBEV As TextBox
    Friend WithEvents PictureBoxBMD As PictureBox
    Friend WithEvents PictureBoxBMV As PictureBox
    Friend WithEvents TextBoxMinLengthBMV As TextBox
    Friend WithEvents LabelMinLengthBMV As Label
    Friend WithEvents TextBoxMinLengthBMD As TextBox
    Friend WithEvents LabelMinLengthBMD As Label
    Friend WithEvents PictureBoxTEV As PictureBox
    Friend WithEvents LabelMinLengthTEV As Label
    Friend WithEvents TextBoxMinLengthTEV As TextBox
    Friend WithEvents CheckBoxMinLengthControl As CheckBox
    Friend WithEvents CheckBoxOnTEV As CheckBox
    Friend WithEvents CheckBoxOnBMV As CheckBox
    Friend WithEvents CheckBoxOnBMD As CheckBox
    Friend WithEvents CheckBoxOnBEV As CheckBox
    Friend WithEvents CheckBoxJackExpert As CheckBox
    Friend WithEvents TextBoxJackTrussTypeControlNumber As TextBox
    Friend WithEvents LabelJackTrussTypeControlNumber As Label
    Friend WithEvents LabelBEV As Label
    Friend WithEvents LabelBMD As Label
    Friend WithEvents LabelBMV As Label
    Friend WithEvents LabelTEV As Label
End Class
