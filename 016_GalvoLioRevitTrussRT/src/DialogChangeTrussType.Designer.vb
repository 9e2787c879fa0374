<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogChangeTrussType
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonActionNone = New System.Windows.Forms.RadioButton()
        Me.RadioButtonActionMove = New System.Windows.Forms.RadioButton()
        Me.RadioButtonActionCopy = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelNumber = New System.Windows.Forms.Label()
        Me.LabelDistance = New System.Windows.Forms.Label()
        Me.RadioButtonActionAutoArray = New System.Windows.Forms.RadioButton()
        Me.CheckBoxIncrementNumber = New System.Windows.Forms.CheckBox()
        Me.TextBoxArrayNumber = New System.Windows.Forms.TextBox()
        Me.RadioButtonActionArray = New System.Windows.Forms.RadioButton()
        Me.TextBoxMoveCopyDistance = New System.Windows.Forms.TextBox()
        Me.ComboBoxTrussType = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxPitchBottom = New System.Windows.Forms.TextBox()
        Me.CheckBoxFlatEnd = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFlatStart = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHeelCantilever = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCantilever = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSetOverhang = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxOverhangEnd = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxHeelHeight = New System.Windows.Forms.TextBox()
        Me.LabelOverhang = New System.Windows.Forms.Label()
        Me.TextBoxOverhangStart = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxPitch = New System.Windows.Forms.TextBox()
        Me.LabelButtCut = New System.Windows.Forms.Label()
        Me.TextBoxButtCut = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(430, 398)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Change truss type to:"
        '
        'RadioButtonActionNone
        '
        Me.RadioButtonActionNone.AutoSize = True
        Me.RadioButtonActionNone.Checked = True
        Me.RadioButtonActionNone.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonActionNone.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionNone.Name = "RadioButtonActionNone"
        Me.RadioButtonActionNone.Size = New System.Drawing.Size(51, 17)
        Me.RadioButtonActionNone.TabIndex = 2
        Me.RadioButtonActionNone.TabStop = True
        Me.RadioButtonActionNone.Text = "None"
        Me.RadioButtonActionNone.UseVisualStyleBackColor = True
        '
        'RadioButtonActionMove
        '
        Me.RadioButtonActionMove.AutoSize = True
        Me.RadioButtonActionMove.Location = New System.Drawing.Point(6, 53)
        Me.RadioButtonActionMove.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionMove.Name = "RadioButtonActionMove"
        Me.RadioButtonActionMove.Size = New System.Drawing.Size(52, 17)
        Me.RadioButtonActionMove.TabIndex = 3
        Me.RadioButtonActionMove.Text = "Move"
        Me.RadioButtonActionMove.UseVisualStyleBackColor = True
        '
        'RadioButtonActionCopy
        '
        Me.RadioButtonActionCopy.AutoSize = True
        Me.RadioButtonActionCopy.Location = New System.Drawing.Point(6, 76)
        Me.RadioButtonActionCopy.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionCopy.Name = "RadioButtonActionCopy"
        Me.RadioButtonActionCopy.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonActionCopy.TabIndex = 4
        Me.RadioButtonActionCopy.Text = "Copy"
        Me.RadioButtonActionCopy.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelNumber)
        Me.GroupBox1.Controls.Add(Me.LabelDistance)
        Me.GroupBox1.Controls.Add(Me.RadioButtonActionAutoArray)
        Me.GroupBox1.Controls.Add(Me.CheckBoxIncrementNumber)
        Me.GroupBox1.Controls.Add(Me.TextBoxArrayNumber)
        Me.GroupBox1.Controls.Add(Me.RadioButtonActionArray)
        Me.GroupBox1.Controls.Add(Me.TextBoxMoveCopyDistance)
        Me.GroupBox1.Controls.Add(Me.RadioButtonActionCopy)
        Me.GroupBox1.Controls.Add(Me.RadioButtonActionMove)
        Me.GroupBox1.Controls.Add(Me.RadioButtonActionNone)
        Me.GroupBox1.Location = New System.Drawing.Point(327, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 155)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Additional action"
        '
        'LabelNumber
        '
        Me.LabelNumber.AutoSize = True
        Me.LabelNumber.Location = New System.Drawing.Point(110, 101)
        Me.LabelNumber.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelNumber.Name = "LabelNumber"
        Me.LabelNumber.Size = New System.Drawing.Size(43, 13)
        Me.LabelNumber.TabIndex = 55
        Me.LabelNumber.Text = "Amount"
        '
        'LabelDistance
        '
        Me.LabelDistance.AutoSize = True
        Me.LabelDistance.Location = New System.Drawing.Point(110, 57)
        Me.LabelDistance.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelDistance.Name = "LabelDistance"
        Me.LabelDistance.Size = New System.Drawing.Size(49, 13)
        Me.LabelDistance.TabIndex = 54
        Me.LabelDistance.Text = "Distance"
        '
        'RadioButtonActionAutoArray
        '
        Me.RadioButtonActionAutoArray.AutoSize = True
        Me.RadioButtonActionAutoArray.Location = New System.Drawing.Point(6, 122)
        Me.RadioButtonActionAutoArray.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionAutoArray.Name = "RadioButtonActionAutoArray"
        Me.RadioButtonActionAutoArray.Size = New System.Drawing.Size(74, 17)
        Me.RadioButtonActionAutoArray.TabIndex = 6
        Me.RadioButtonActionAutoArray.Text = "Auto Array"
        Me.RadioButtonActionAutoArray.UseVisualStyleBackColor = True
        '
        'CheckBoxIncrementNumber
        '
        Me.CheckBoxIncrementNumber.AutoSize = True
        Me.CheckBoxIncrementNumber.Location = New System.Drawing.Point(113, 124)
        Me.CheckBoxIncrementNumber.Name = "CheckBoxIncrementNumber"
        Me.CheckBoxIncrementNumber.Size = New System.Drawing.Size(111, 17)
        Me.CheckBoxIncrementNumber.TabIndex = 9
        Me.CheckBoxIncrementNumber.Text = "Increment number"
        Me.CheckBoxIncrementNumber.UseVisualStyleBackColor = True
        '
        'TextBoxArrayNumber
        '
        Me.TextBoxArrayNumber.Location = New System.Drawing.Point(172, 98)
        Me.TextBoxArrayNumber.Name = "TextBoxArrayNumber"
        Me.TextBoxArrayNumber.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxArrayNumber.TabIndex = 8
        Me.TextBoxArrayNumber.Text = "2"
        Me.TextBoxArrayNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RadioButtonActionArray
        '
        Me.RadioButtonActionArray.AutoSize = True
        Me.RadioButtonActionArray.Location = New System.Drawing.Point(6, 99)
        Me.RadioButtonActionArray.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionArray.Name = "RadioButtonActionArray"
        Me.RadioButtonActionArray.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonActionArray.TabIndex = 5
        Me.RadioButtonActionArray.Text = "Array"
        Me.RadioButtonActionArray.UseVisualStyleBackColor = True
        '
        'TextBoxMoveCopyDistance
        '
        Me.TextBoxMoveCopyDistance.Location = New System.Drawing.Point(172, 54)
        Me.TextBoxMoveCopyDistance.Name = "TextBoxMoveCopyDistance"
        Me.TextBoxMoveCopyDistance.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxMoveCopyDistance.TabIndex = 7
        Me.TextBoxMoveCopyDistance.Text = "500.00"
        Me.TextBoxMoveCopyDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxTrussType
        '
        Me.ComboBoxTrussType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTrussType.FormattingEnabled = True
        Me.ComboBoxTrussType.Location = New System.Drawing.Point(6, 35)
        Me.ComboBoxTrussType.Name = "ComboBoxTrussType"
        Me.ComboBoxTrussType.Size = New System.Drawing.Size(552, 21)
        Me.ComboBoxTrussType.Sorted = True
        Me.ComboBoxTrussType.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBoxPitchBottom)
        Me.GroupBox2.Controls.Add(Me.CheckBoxFlatEnd)
        Me.GroupBox2.Controls.Add(Me.CheckBoxFlatStart)
        Me.GroupBox2.Controls.Add(Me.CheckBoxHeelCantilever)
        Me.GroupBox2.Controls.Add(Me.CheckBoxCantilever)
        Me.GroupBox2.Controls.Add(Me.CheckBoxSetOverhang)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBoxOverhangEnd)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TextBoxHeelHeight)
        Me.GroupBox2.Controls.Add(Me.LabelOverhang)
        Me.GroupBox2.Controls.Add(Me.TextBoxOverhangStart)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TextBoxPitch)
        Me.GroupBox2.Controls.Add(Me.LabelButtCut)
        Me.GroupBox2.Controls.Add(Me.TextBoxButtCut)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(309, 342)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modify"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "Bottom pitch"
        '
        'TextBoxPitchBottom
        '
        Me.TextBoxPitchBottom.Location = New System.Drawing.Point(121, 45)
        Me.TextBoxPitchBottom.Name = "TextBoxPitchBottom"
        Me.TextBoxPitchBottom.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitchBottom.TabIndex = 99
        Me.TextBoxPitchBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxFlatEnd
        '
        Me.CheckBoxFlatEnd.AutoSize = True
        Me.CheckBoxFlatEnd.Location = New System.Drawing.Point(6, 311)
        Me.CheckBoxFlatEnd.Name = "CheckBoxFlatEnd"
        Me.CheckBoxFlatEnd.Size = New System.Drawing.Size(64, 17)
        Me.CheckBoxFlatEnd.TabIndex = 98
        Me.CheckBoxFlatEnd.Text = "Flat end"
        Me.CheckBoxFlatEnd.UseVisualStyleBackColor = True
        '
        'CheckBoxFlatStart
        '
        Me.CheckBoxFlatStart.AutoSize = True
        Me.CheckBoxFlatStart.Location = New System.Drawing.Point(6, 288)
        Me.CheckBoxFlatStart.Name = "CheckBoxFlatStart"
        Me.CheckBoxFlatStart.Size = New System.Drawing.Size(66, 17)
        Me.CheckBoxFlatStart.TabIndex = 97
        Me.CheckBoxFlatStart.Text = "Flat start"
        Me.CheckBoxFlatStart.UseVisualStyleBackColor = True
        '
        'CheckBoxHeelCantilever
        '
        Me.CheckBoxHeelCantilever.AutoSize = True
        Me.CheckBoxHeelCantilever.Location = New System.Drawing.Point(6, 232)
        Me.CheckBoxHeelCantilever.Name = "CheckBoxHeelCantilever"
        Me.CheckBoxHeelCantilever.Size = New System.Drawing.Size(105, 17)
        Me.CheckBoxHeelCantilever.TabIndex = 96
        Me.CheckBoxHeelCantilever.Text = "Heel cantilevered"
        Me.CheckBoxHeelCantilever.UseVisualStyleBackColor = True
        '
        'CheckBoxCantilever
        '
        Me.CheckBoxCantilever.AutoSize = True
        Me.CheckBoxCantilever.Location = New System.Drawing.Point(6, 209)
        Me.CheckBoxCantilever.Name = "CheckBoxCantilever"
        Me.CheckBoxCantilever.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxCantilever.TabIndex = 95
        Me.CheckBoxCantilever.Text = "Cantilevered"
        Me.CheckBoxCantilever.UseVisualStyleBackColor = True
        '
        'CheckBoxSetOverhang
        '
        Me.CheckBoxSetOverhang.AutoSize = True
        Me.CheckBoxSetOverhang.Location = New System.Drawing.Point(6, 115)
        Me.CheckBoxSetOverhang.Name = "CheckBoxSetOverhang"
        Me.CheckBoxSetOverhang.Size = New System.Drawing.Size(105, 17)
        Me.CheckBoxSetOverhang.TabIndex = 92
        Me.CheckBoxSetOverhang.Text = "Define overhang"
        Me.CheckBoxSetOverhang.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 170)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "Overhang on end"
        '
        'TextBoxOverhangEnd
        '
        Me.TextBoxOverhangEnd.Location = New System.Drawing.Point(121, 167)
        Me.TextBoxOverhangEnd.Name = "TextBoxOverhangEnd"
        Me.TextBoxOverhangEnd.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhangEnd.TabIndex = 90
        Me.TextBoxOverhangEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(47, 256)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 89
        Me.Label11.Text = "Heel height"
        '
        'TextBoxHeelHeight
        '
        Me.TextBoxHeelHeight.Location = New System.Drawing.Point(121, 253)
        Me.TextBoxHeelHeight.Name = "TextBoxHeelHeight"
        Me.TextBoxHeelHeight.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxHeelHeight.TabIndex = 88
        Me.TextBoxHeelHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOverhang
        '
        Me.LabelOverhang.AutoSize = True
        Me.LabelOverhang.Location = New System.Drawing.Point(16, 144)
        Me.LabelOverhang.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelOverhang.Name = "LabelOverhang"
        Me.LabelOverhang.Size = New System.Drawing.Size(92, 13)
        Me.LabelOverhang.TabIndex = 87
        Me.LabelOverhang.Text = "Overhang on start"
        '
        'TextBoxOverhangStart
        '
        Me.TextBoxOverhangStart.Location = New System.Drawing.Point(121, 141)
        Me.TextBoxOverhangStart.Name = "TextBoxOverhangStart"
        Me.TextBoxOverhangStart.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxOverhangStart.TabIndex = 86
        Me.TextBoxOverhangStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(77, 22)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = "Pitch"
        '
        'TextBoxPitch
        '
        Me.TextBoxPitch.Location = New System.Drawing.Point(121, 19)
        Me.TextBoxPitch.Name = "TextBoxPitch"
        Me.TextBoxPitch.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxPitch.TabIndex = 84
        Me.TextBoxPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelButtCut
        '
        Me.LabelButtCut.AutoSize = True
        Me.LabelButtCut.Location = New System.Drawing.Point(64, 79)
        Me.LabelButtCut.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelButtCut.Name = "LabelButtCut"
        Me.LabelButtCut.Size = New System.Drawing.Size(44, 13)
        Me.LabelButtCut.TabIndex = 83
        Me.LabelButtCut.Text = "Butt cut"
        '
        'TextBoxButtCut
        '
        Me.TextBoxButtCut.Location = New System.Drawing.Point(121, 76)
        Me.TextBoxButtCut.Name = "TextBoxButtCut"
        Me.TextBoxButtCut.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxButtCut.TabIndex = 82
        Me.TextBoxButtCut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ComboBoxTrussType)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(564, 65)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Truss type"
        '
        'DialogChangeTrussType
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(588, 439)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogChangeTrussType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Change/Duplicate Truss"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents RadioButtonActionNone As RadioButton
    Friend WithEvents RadioButtonActionMove As RadioButton
    Friend WithEvents RadioButtonActionCopy As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxMoveCopyDistance As TextBox
    Friend WithEvents TextBoxArrayNumber As TextBox
    Friend WithEvents RadioButtonActionArray As RadioButton
    Friend WithEvents CheckBoxIncrementNumber As CheckBox
    Friend WithEvents RadioButtonActionAutoArray As RadioButton
    Friend WithEvents LabelNumber As Label
    Friend WithEvents LabelDistance As Label
    Friend WithEvents ComboBoxTrussType As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents LabelButtCut As Label
    Friend WithEvents TextBoxButtCut As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxPitch As TextBox
    Friend WithEvents LabelOverhang As Label
    Friend WithEvents TextBoxOverhangStart As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBoxHeelHeight As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxOverhangEnd As TextBox
    Friend WithEvents CheckBoxSetOverhang As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents CheckBoxFlatEnd As CheckBox
    Friend WithEvents CheckBoxFlatStart As CheckBox
    Friend WithEvents CheckBoxHeelCantilever As CheckBox
    Friend WithEvents CheckBoxCantilever As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxPitchBottom As TextBox
End Class
