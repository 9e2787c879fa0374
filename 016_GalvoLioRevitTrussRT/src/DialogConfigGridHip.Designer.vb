Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogConfigGridHip
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogConfigGridHip))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PictureBoxRafter = New System.Windows.Forms.PictureBox()
        Me.PictureBoxGirder = New System.Windows.Forms.PictureBox()
        Me.LabelCorderRafterOffsetEnd = New System.Windows.Forms.Label()
        Me.TextBoxCornerRafterOffsetEnd = New System.Windows.Forms.TextBox()
        Me.LabelJackOffsetEnd = New System.Windows.Forms.Label()
        Me.TextBoxJackOffsetEnd = New System.Windows.Forms.TextBox()
        Me.LabelJackOffsetSide = New System.Windows.Forms.Label()
        Me.TextBoxJackOffsetSideCalculated = New System.Windows.Forms.TextBox()
        Me.LabelCornerRafterOffsetSide = New System.Windows.Forms.Label()
        Me.TextBoxCornerRafterOffsetSide = New System.Windows.Forms.TextBox()
        Me.LabelEndJackTrussNumber1 = New System.Windows.Forms.Label()
        Me.TextBoxEndJackTrussNumber = New System.Windows.Forms.TextBox()
        Me.LabelEndJackTrussNumber2 = New System.Windows.Forms.Label()
        Me.LabelSideJacksConnectTo2 = New System.Windows.Forms.Label()
        Me.LabelSideJacksConnectTo1 = New System.Windows.Forms.Label()
        Me.TextBoxSideJacksConnectTo = New System.Windows.Forms.TextBox()
        Me.LabelSideJackTrussNumber2 = New System.Windows.Forms.Label()
        Me.LabelSideJackTrussNumber1 = New System.Windows.Forms.Label()
        Me.TextBoxSideJackTrussNumber = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LabelJackOffsetSideCalculatedWrong2 = New System.Windows.Forms.Label()
        Me.LabelJackOffsetSideCalculatedWrong1 = New System.Windows.Forms.Label()
        Me.TextBoxJackOffsetSideDefinable = New System.Windows.Forms.TextBox()
        Me.RadioButtonPreDefinedFirstSideJack = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPreDefinedFirstSideJackNot = New System.Windows.Forms.RadioButton()
        Me.CheckBoxCornerRafters = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxRafter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxGirder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(329, 353)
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
        'PictureBoxRafter
        '
        Me.PictureBoxRafter.Image = CType(resources.GetObject("PictureBoxRafter.Image"), System.Drawing.Image)
        Me.PictureBoxRafter.Location = New System.Drawing.Point(12, 12)
        Me.PictureBoxRafter.Name = "PictureBoxRafter"
        Me.PictureBoxRafter.Size = New System.Drawing.Size(180, 160)
        Me.PictureBoxRafter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxRafter.TabIndex = 29
        Me.PictureBoxRafter.TabStop = False
        '
        'PictureBoxGirder
        '
        Me.PictureBoxGirder.Image = CType(resources.GetObject("PictureBoxGirder.Image"), System.Drawing.Image)
        Me.PictureBoxGirder.Location = New System.Drawing.Point(12, 12)
        Me.PictureBoxGirder.Name = "PictureBoxGirder"
        Me.PictureBoxGirder.Size = New System.Drawing.Size(180, 160)
        Me.PictureBoxGirder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxGirder.TabIndex = 30
        Me.PictureBoxGirder.TabStop = False
        '
        'LabelCorderRafterOffsetEnd
        '
        Me.LabelCorderRafterOffsetEnd.AutoSize = True
        Me.LabelCorderRafterOffsetEnd.Location = New System.Drawing.Point(6, 22)
        Me.LabelCorderRafterOffsetEnd.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelCorderRafterOffsetEnd.Name = "LabelCorderRafterOffsetEnd"
        Me.LabelCorderRafterOffsetEnd.Size = New System.Drawing.Size(159, 13)
        Me.LabelCorderRafterOffsetEnd.TabIndex = 32
        Me.LabelCorderRafterOffsetEnd.Text = "Corner end rafter offset (Ler=Lsr)"
        Me.LabelCorderRafterOffsetEnd.Visible = False
        '
        'TextBoxCornerRafterOffsetEnd
        '
        Me.TextBoxCornerRafterOffsetEnd.Location = New System.Drawing.Point(178, 19)
        Me.TextBoxCornerRafterOffsetEnd.Name = "TextBoxCornerRafterOffsetEnd"
        Me.TextBoxCornerRafterOffsetEnd.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCornerRafterOffsetEnd.TabIndex = 2
        Me.TextBoxCornerRafterOffsetEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxCornerRafterOffsetEnd.Visible = False
        '
        'LabelJackOffsetEnd
        '
        Me.LabelJackOffsetEnd.AutoSize = True
        Me.LabelJackOffsetEnd.Location = New System.Drawing.Point(43, 48)
        Me.LabelJackOffsetEnd.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelJackOffsetEnd.Name = "LabelJackOffsetEnd"
        Me.LabelJackOffsetEnd.Size = New System.Drawing.Size(120, 13)
        Me.LabelJackOffsetEnd.TabIndex = 38
        Me.LabelJackOffsetEnd.Text = "End jack offset (Lej=Lsj)"
        '
        'TextBoxJackOffsetEnd
        '
        Me.TextBoxJackOffsetEnd.Location = New System.Drawing.Point(178, 45)
        Me.TextBoxJackOffsetEnd.Name = "TextBoxJackOffsetEnd"
        Me.TextBoxJackOffsetEnd.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxJackOffsetEnd.TabIndex = 3
        Me.TextBoxJackOffsetEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelJackOffsetSide
        '
        Me.LabelJackOffsetSide.AutoSize = True
        Me.LabelJackOffsetSide.Location = New System.Drawing.Point(54, 48)
        Me.LabelJackOffsetSide.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelJackOffsetSide.Name = "LabelJackOffsetSide"
        Me.LabelJackOffsetSide.Size = New System.Drawing.Size(102, 13)
        Me.LabelJackOffsetSide.TabIndex = 42
        Me.LabelJackOffsetSide.Text = "Side jack offset (Lsj)"
        '
        'TextBoxJackOffsetSideCalculated
        '
        Me.TextBoxJackOffsetSideCalculated.Location = New System.Drawing.Point(169, 45)
        Me.TextBoxJackOffsetSideCalculated.Name = "TextBoxJackOffsetSideCalculated"
        Me.TextBoxJackOffsetSideCalculated.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxJackOffsetSideCalculated.TabIndex = 6
        Me.TextBoxJackOffsetSideCalculated.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelCornerRafterOffsetSide
        '
        Me.LabelCornerRafterOffsetSide.AutoSize = True
        Me.LabelCornerRafterOffsetSide.Location = New System.Drawing.Point(17, 22)
        Me.LabelCornerRafterOffsetSide.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelCornerRafterOffsetSide.Name = "LabelCornerRafterOffsetSide"
        Me.LabelCornerRafterOffsetSide.Size = New System.Drawing.Size(139, 13)
        Me.LabelCornerRafterOffsetSide.TabIndex = 40
        Me.LabelCornerRafterOffsetSide.Text = "Corner side rafter offset (Lsr)"
        Me.LabelCornerRafterOffsetSide.Visible = False
        '
        'TextBoxCornerRafterOffsetSide
        '
        Me.TextBoxCornerRafterOffsetSide.Location = New System.Drawing.Point(169, 19)
        Me.TextBoxCornerRafterOffsetSide.Name = "TextBoxCornerRafterOffsetSide"
        Me.TextBoxCornerRafterOffsetSide.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCornerRafterOffsetSide.TabIndex = 5
        Me.TextBoxCornerRafterOffsetSide.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxCornerRafterOffsetSide.Visible = False
        '
        'LabelEndJackTrussNumber1
        '
        Me.LabelEndJackTrussNumber1.AutoSize = True
        Me.LabelEndJackTrussNumber1.Location = New System.Drawing.Point(25, 74)
        Me.LabelEndJackTrussNumber1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelEndJackTrussNumber1.Name = "LabelEndJackTrussNumber1"
        Me.LabelEndJackTrussNumber1.Size = New System.Drawing.Size(175, 13)
        Me.LabelEndJackTrussNumber1.TabIndex = 44
        Me.LabelEndJackTrussNumber1.Text = "End jack trusses begin from number"
        '
        'TextBoxEndJackTrussNumber
        '
        Me.TextBoxEndJackTrussNumber.Location = New System.Drawing.Point(213, 71)
        Me.TextBoxEndJackTrussNumber.Name = "TextBoxEndJackTrussNumber"
        Me.TextBoxEndJackTrussNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxEndJackTrussNumber.TabIndex = 4
        Me.TextBoxEndJackTrussNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEndJackTrussNumber2
        '
        Me.LabelEndJackTrussNumber2.AutoSize = True
        Me.LabelEndJackTrussNumber2.Location = New System.Drawing.Point(239, 74)
        Me.LabelEndJackTrussNumber2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelEndJackTrussNumber2.Name = "LabelEndJackTrussNumber2"
        Me.LabelEndJackTrussNumber2.Size = New System.Drawing.Size(27, 13)
        Me.LabelEndJackTrussNumber2.TabIndex = 45
        Me.LabelEndJackTrussNumber2.Text = "jack"
        '
        'LabelSideJacksConnectTo2
        '
        Me.LabelSideJacksConnectTo2.AutoSize = True
        Me.LabelSideJacksConnectTo2.Location = New System.Drawing.Point(232, 126)
        Me.LabelSideJacksConnectTo2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJacksConnectTo2.Name = "LabelSideJacksConnectTo2"
        Me.LabelSideJacksConnectTo2.Size = New System.Drawing.Size(48, 13)
        Me.LabelSideJacksConnectTo2.TabIndex = 48
        Me.LabelSideJacksConnectTo2.Text = "end jack"
        '
        'LabelSideJacksConnectTo1
        '
        Me.LabelSideJacksConnectTo1.AutoSize = True
        Me.LabelSideJacksConnectTo1.Location = New System.Drawing.Point(12, 126)
        Me.LabelSideJacksConnectTo1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJacksConnectTo1.Name = "LabelSideJacksConnectTo1"
        Me.LabelSideJacksConnectTo1.Size = New System.Drawing.Size(181, 13)
        Me.LabelSideJacksConnectTo1.TabIndex = 47
        Me.LabelSideJacksConnectTo1.Text = "Side jacks (bottom chord) connect to"
        '
        'TextBoxSideJacksConnectTo
        '
        Me.TextBoxSideJacksConnectTo.Location = New System.Drawing.Point(206, 123)
        Me.TextBoxSideJacksConnectTo.Name = "TextBoxSideJacksConnectTo"
        Me.TextBoxSideJacksConnectTo.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxSideJacksConnectTo.TabIndex = 11
        Me.TextBoxSideJacksConnectTo.Text = "8"
        Me.TextBoxSideJacksConnectTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSideJackTrussNumber2
        '
        Me.LabelSideJackTrussNumber2.AutoSize = True
        Me.LabelSideJackTrussNumber2.Location = New System.Drawing.Point(232, 100)
        Me.LabelSideJackTrussNumber2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJackTrussNumber2.Name = "LabelSideJackTrussNumber2"
        Me.LabelSideJackTrussNumber2.Size = New System.Drawing.Size(27, 13)
        Me.LabelSideJackTrussNumber2.TabIndex = 51
        Me.LabelSideJackTrussNumber2.Text = "jack"
        '
        'LabelSideJackTrussNumber1
        '
        Me.LabelSideJackTrussNumber1.AutoSize = True
        Me.LabelSideJackTrussNumber1.Location = New System.Drawing.Point(16, 100)
        Me.LabelSideJackTrussNumber1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSideJackTrussNumber1.Name = "LabelSideJackTrussNumber1"
        Me.LabelSideJackTrussNumber1.Size = New System.Drawing.Size(177, 13)
        Me.LabelSideJackTrussNumber1.TabIndex = 50
        Me.LabelSideJackTrussNumber1.Text = "Side jack trusses begin from number"
        '
        'TextBoxSideJackTrussNumber
        '
        Me.TextBoxSideJackTrussNumber.Location = New System.Drawing.Point(206, 97)
        Me.TextBoxSideJackTrussNumber.Name = "TextBoxSideJackTrussNumber"
        Me.TextBoxSideJackTrussNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxSideJackTrussNumber.TabIndex = 10
        Me.TextBoxSideJackTrussNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxCornerRafterOffsetEnd)
        Me.GroupBox1.Controls.Add(Me.LabelCorderRafterOffsetEnd)
        Me.GroupBox1.Controls.Add(Me.TextBoxJackOffsetEnd)
        Me.GroupBox1.Controls.Add(Me.LabelJackOffsetEnd)
        Me.GroupBox1.Controls.Add(Me.TextBoxEndJackTrussNumber)
        Me.GroupBox1.Controls.Add(Me.LabelEndJackTrussNumber1)
        Me.GroupBox1.Controls.Add(Me.LabelEndJackTrussNumber2)
        Me.GroupBox1.Location = New System.Drawing.Point(198, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(277, 101)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "End jacks"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LabelJackOffsetSideCalculatedWrong2)
        Me.GroupBox2.Controls.Add(Me.LabelJackOffsetSideCalculatedWrong1)
        Me.GroupBox2.Controls.Add(Me.TextBoxJackOffsetSideDefinable)
        Me.GroupBox2.Controls.Add(Me.RadioButtonPreDefinedFirstSideJack)
        Me.GroupBox2.Controls.Add(Me.RadioButtonPreDefinedFirstSideJackNot)
        Me.GroupBox2.Controls.Add(Me.LabelSideJacksConnectTo1)
        Me.GroupBox2.Controls.Add(Me.TextBoxCornerRafterOffsetSide)
        Me.GroupBox2.Controls.Add(Me.LabelSideJackTrussNumber2)
        Me.GroupBox2.Controls.Add(Me.LabelCornerRafterOffsetSide)
        Me.GroupBox2.Controls.Add(Me.LabelSideJackTrussNumber1)
        Me.GroupBox2.Controls.Add(Me.TextBoxJackOffsetSideCalculated)
        Me.GroupBox2.Controls.Add(Me.TextBoxSideJackTrussNumber)
        Me.GroupBox2.Controls.Add(Me.LabelJackOffsetSide)
        Me.GroupBox2.Controls.Add(Me.LabelSideJacksConnectTo2)
        Me.GroupBox2.Controls.Add(Me.TextBoxSideJacksConnectTo)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(463, 158)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Side jacks"
        '
        'LabelJackOffsetSideCalculatedWrong2
        '
        Me.LabelJackOffsetSideCalculatedWrong2.AutoSize = True
        Me.LabelJackOffsetSideCalculatedWrong2.Location = New System.Drawing.Point(311, 61)
        Me.LabelJackOffsetSideCalculatedWrong2.Name = "LabelJackOffsetSideCalculatedWrong2"
        Me.LabelJackOffsetSideCalculatedWrong2.Size = New System.Drawing.Size(141, 13)
        Me.LabelJackOffsetSideCalculatedWrong2.TabIndex = 53
        Me.LabelJackOffsetSideCalculatedWrong2.Text = "Using defined value instead."
        '
        'LabelJackOffsetSideCalculatedWrong1
        '
        Me.LabelJackOffsetSideCalculatedWrong1.AutoSize = True
        Me.LabelJackOffsetSideCalculatedWrong1.Location = New System.Drawing.Point(311, 48)
        Me.LabelJackOffsetSideCalculatedWrong1.Name = "LabelJackOffsetSideCalculatedWrong1"
        Me.LabelJackOffsetSideCalculatedWrong1.Size = New System.Drawing.Size(131, 13)
        Me.LabelJackOffsetSideCalculatedWrong1.TabIndex = 52
        Me.LabelJackOffsetSideCalculatedWrong1.Text = "Calculated value is wrong."
        '
        'TextBoxJackOffsetSideDefinable
        '
        Me.TextBoxJackOffsetSideDefinable.Location = New System.Drawing.Point(169, 71)
        Me.TextBoxJackOffsetSideDefinable.Name = "TextBoxJackOffsetSideDefinable"
        Me.TextBoxJackOffsetSideDefinable.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxJackOffsetSideDefinable.TabIndex = 7
        Me.TextBoxJackOffsetSideDefinable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButtonPreDefinedFirstSideJack
        '
        Me.RadioButtonPreDefinedFirstSideJack.AutoSize = True
        Me.RadioButtonPreDefinedFirstSideJack.Location = New System.Drawing.Point(230, 72)
        Me.RadioButtonPreDefinedFirstSideJack.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonPreDefinedFirstSideJack.Name = "RadioButtonPreDefinedFirstSideJack"
        Me.RadioButtonPreDefinedFirstSideJack.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonPreDefinedFirstSideJack.TabIndex = 9
        Me.RadioButtonPreDefinedFirstSideJack.TabStop = True
        Me.RadioButtonPreDefinedFirstSideJack.Text = "Definalble"
        Me.RadioButtonPreDefinedFirstSideJack.UseVisualStyleBackColor = True
        '
        'RadioButtonPreDefinedFirstSideJackNot
        '
        Me.RadioButtonPreDefinedFirstSideJackNot.AutoSize = True
        Me.RadioButtonPreDefinedFirstSideJackNot.Location = New System.Drawing.Point(230, 46)
        Me.RadioButtonPreDefinedFirstSideJackNot.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonPreDefinedFirstSideJackNot.Name = "RadioButtonPreDefinedFirstSideJackNot"
        Me.RadioButtonPreDefinedFirstSideJackNot.Size = New System.Drawing.Size(75, 17)
        Me.RadioButtonPreDefinedFirstSideJackNot.TabIndex = 8
        Me.RadioButtonPreDefinedFirstSideJackNot.TabStop = True
        Me.RadioButtonPreDefinedFirstSideJackNot.Text = "Calculated"
        Me.RadioButtonPreDefinedFirstSideJackNot.UseVisualStyleBackColor = True
        '
        'CheckBoxCornerRafters
        '
        Me.CheckBoxCornerRafters.AutoSize = True
        Me.CheckBoxCornerRafters.Location = New System.Drawing.Point(198, 23)
        Me.CheckBoxCornerRafters.Name = "CheckBoxCornerRafters"
        Me.CheckBoxCornerRafters.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxCornerRafters.TabIndex = 1
        Me.CheckBoxCornerRafters.Text = "Corner rafters"
        Me.CheckBoxCornerRafters.UseVisualStyleBackColor = True
        '
        'DialogConfigGridHip
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 394)
        Me.Controls.Add(Me.CheckBoxCornerRafters)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PictureBoxRafter)
        Me.Controls.Add(Me.PictureBoxGirder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogConfigGridHip"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "3D Truss System Grid: Jack configuration"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBoxRafter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxGirder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents PictureBoxRafter As PictureBox
    Friend WithEvents PictureBoxGirder As PictureBox
    Friend WithEvents LabelCorderRafterOffsetEnd As Label
    Friend WithEvents TextBoxCornerRafterOffsetEnd As TextBox
    Friend WithEvents LabelJackOffsetEnd As Label
    Friend WithEvents TextBoxJackOffsetEnd As TextBox
    Friend WithEvents LabelJackOffsetSide As Label
    Friend WithEvents TextBoxJackOffsetSideCalculated As TextBox
    Friend WithEvents LabelCornerRafterOffsetSide As Label
    Friend WithEvents TextBoxCornerRafterOffsetSide As TextBox
    Friend WithEvents LabelEndJackTrussNumber1 As Label
    Friend WithEvents TextBoxEndJackTrussNumber As TextBox
    Friend WithEvents LabelEndJackTrussNumber2 As Label
    Friend WithEvents LabelSideJacksConnectTo2 As Label
    Friend WithEvents LabelSideJacksConnectTo1 As Label
    Friend WithEvents TextBoxSideJacksConnectTo As TextBox
    Friend WithEvents LabelSideJackTrussNumber2 As Label
    Friend WithEvents LabelSideJackTrussNumber1 As Label
    Friend WithEvents TextBoxSideJackTrussNumber As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CheckBoxCornerRafters As CheckBox
    Friend WithEvents TextBoxJackOffsetSideDefinable As TextBox
    Friend WithEvents RadioButtonPreDefinedFirstSideJack As RadioButton
    Friend WithEvents RadioButtonPreDefinedFirstSideJackNot As RadioButton
    Friend WithEvents LabelJackOffsetSideCalculatedWrong2 As Label
    Friend WithEvents LabelJackOffsetSideCalculatedWrong1 As Label
End Class
