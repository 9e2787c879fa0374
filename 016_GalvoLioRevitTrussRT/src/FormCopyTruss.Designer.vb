<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCopyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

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
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.RadioButtonActionMove = New System.Windows.Forms.RadioButton()
        Me.RadioButtonActionCopy = New System.Windows.Forms.RadioButton()
        Me.CheckBoxIncrementNumber = New System.Windows.Forms.CheckBox()
        Me.LabelAmount = New System.Windows.Forms.Label()
        Me.LabelSpacing = New System.Windows.Forms.Label()
        Me.RadioButtonActionAutoArray = New System.Windows.Forms.RadioButton()
        Me.TextBoxAmount = New Tallenex.Gui.Forms.GuiTextBox()
        Me.RadioButtonActionArray = New System.Windows.Forms.RadioButton()
        Me.TextBoxSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxUpdateFromRoof = New System.Windows.Forms.CheckBox()
        Me.LabelDirection = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonDirectionLeft = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDirectionRight = New System.Windows.Forms.RadioButton()
        Me.CheckBoxCheckEndCuts = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonLengthen = New System.Windows.Forms.RadioButton()
        Me.RadioButtonShorten = New System.Windows.Forms.RadioButton()
        Me.LabelNoSpaceLeft = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(203, 257)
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
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(76, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(67, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'RadioButtonActionMove
        '
        Me.RadioButtonActionMove.AutoSize = True
        Me.RadioButtonActionMove.Location = New System.Drawing.Point(3, 3)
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
        Me.RadioButtonActionCopy.Location = New System.Drawing.Point(3, 26)
        Me.RadioButtonActionCopy.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionCopy.Name = "RadioButtonActionCopy"
        Me.RadioButtonActionCopy.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonActionCopy.TabIndex = 4
        Me.RadioButtonActionCopy.Text = "Copy"
        Me.RadioButtonActionCopy.UseVisualStyleBackColor = True
        '
        'CheckBoxIncrementNumber
        '
        Me.CheckBoxIncrementNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxIncrementNumber.AutoSize = True
        Me.CheckBoxIncrementNumber.Location = New System.Drawing.Point(3, 96)
        Me.CheckBoxIncrementNumber.Name = "CheckBoxIncrementNumber"
        Me.CheckBoxIncrementNumber.Size = New System.Drawing.Size(111, 17)
        Me.CheckBoxIncrementNumber.TabIndex = 9
        Me.CheckBoxIncrementNumber.Text = "Increment number"
        Me.CheckBoxIncrementNumber.UseVisualStyleBackColor = True
        '
        'LabelAmount
        '
        Me.LabelAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelAmount.AutoSize = True
        Me.LabelAmount.Location = New System.Drawing.Point(3, 68)
        Me.LabelAmount.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelAmount.Name = "LabelAmount"
        Me.LabelAmount.Size = New System.Drawing.Size(69, 13)
        Me.LabelAmount.TabIndex = 55
        Me.LabelAmount.Text = "Total amount"
        '
        'LabelSpacing
        '
        Me.LabelSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSpacing.AutoSize = True
        Me.LabelSpacing.Location = New System.Drawing.Point(3, 38)
        Me.LabelSpacing.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelSpacing.Name = "LabelSpacing"
        Me.LabelSpacing.Size = New System.Drawing.Size(91, 13)
        Me.LabelSpacing.TabIndex = 54
        Me.LabelSpacing.Text = "Distance/spacing"
        '
        'RadioButtonActionAutoArray
        '
        Me.RadioButtonActionAutoArray.AutoSize = True
        Me.RadioButtonActionAutoArray.Location = New System.Drawing.Point(3, 72)
        Me.RadioButtonActionAutoArray.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionAutoArray.Name = "RadioButtonActionAutoArray"
        Me.RadioButtonActionAutoArray.Size = New System.Drawing.Size(74, 17)
        Me.RadioButtonActionAutoArray.TabIndex = 6
        Me.RadioButtonActionAutoArray.Text = "Auto Array"
        Me.RadioButtonActionAutoArray.UseVisualStyleBackColor = True
        '
        'TextBoxAmount
        '
        Me.TextBoxAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxAmount.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAmount.GuiHardMetricMin = 2.0R
        Me.TextBoxAmount.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxAmount.GuiValue = 2.0R
        Me.TextBoxAmount.Location = New System.Drawing.Point(120, 65)
        Me.TextBoxAmount.Name = "TextBoxAmount"
        Me.TextBoxAmount.Size = New System.Drawing.Size(30, 20)
        Me.TextBoxAmount.TabIndex = 8
        Me.TextBoxAmount.Text = "2"
        Me.TextBoxAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButtonActionArray
        '
        Me.RadioButtonActionArray.AutoSize = True
        Me.RadioButtonActionArray.Location = New System.Drawing.Point(3, 49)
        Me.RadioButtonActionArray.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.RadioButtonActionArray.Name = "RadioButtonActionArray"
        Me.RadioButtonActionArray.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonActionArray.TabIndex = 5
        Me.RadioButtonActionArray.Text = "Array"
        Me.RadioButtonActionArray.UseVisualStyleBackColor = True
        '
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSpacing.GuiHardMetricMin = 0.0R
        Me.TextBoxSpacing.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxSpacing.GuiValue = 41.666666666666664R
        Me.TextBoxSpacing.Location = New System.Drawing.Point(120, 35)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSpacing.TabIndex = 7
        Me.TextBoxSpacing.Text = "500.000"
        Me.TextBoxSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonActionMove, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonActionCopy, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonActionArray, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonActionAutoArray, 0, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(87, 92)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxUpdateFromRoof, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxAmount, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelAmount, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelSpacing, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxSpacing, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelDirection, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxIncrementNumber, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxCheckEndCuts, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 6)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 7
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(229, 210)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'CheckBoxUpdateFromRoof
        '
        Me.CheckBoxUpdateFromRoof.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxUpdateFromRoof.AutoSize = True
        Me.CheckBoxUpdateFromRoof.Location = New System.Drawing.Point(3, 126)
        Me.CheckBoxUpdateFromRoof.Name = "CheckBoxUpdateFromRoof"
        Me.CheckBoxUpdateFromRoof.Size = New System.Drawing.Size(105, 17)
        Me.CheckBoxUpdateFromRoof.TabIndex = 12
        Me.CheckBoxUpdateFromRoof.Text = "Update from roof"
        Me.CheckBoxUpdateFromRoof.UseVisualStyleBackColor = True
        '
        'LabelDirection
        '
        Me.LabelDirection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelDirection.AutoSize = True
        Me.LabelDirection.Location = New System.Drawing.Point(3, 8)
        Me.LabelDirection.Name = "LabelDirection"
        Me.LabelDirection.Size = New System.Drawing.Size(49, 13)
        Me.LabelDirection.TabIndex = 56
        Me.LabelDirection.Text = "Direction"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonDirectionLeft, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.RadioButtonDirectionRight, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(120, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(105, 23)
        Me.TableLayoutPanel4.TabIndex = 57
        '
        'RadioButtonDirectionLeft
        '
        Me.RadioButtonDirectionLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonDirectionLeft.AutoSize = True
        Me.RadioButtonDirectionLeft.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonDirectionLeft.Name = "RadioButtonDirectionLeft"
        Me.RadioButtonDirectionLeft.Size = New System.Drawing.Size(43, 17)
        Me.RadioButtonDirectionLeft.TabIndex = 0
        Me.RadioButtonDirectionLeft.TabStop = True
        Me.RadioButtonDirectionLeft.Text = "Left"
        Me.RadioButtonDirectionLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonDirectionRight
        '
        Me.RadioButtonDirectionRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonDirectionRight.AutoSize = True
        Me.RadioButtonDirectionRight.Location = New System.Drawing.Point(52, 3)
        Me.RadioButtonDirectionRight.Name = "RadioButtonDirectionRight"
        Me.RadioButtonDirectionRight.Size = New System.Drawing.Size(50, 17)
        Me.RadioButtonDirectionRight.TabIndex = 1
        Me.RadioButtonDirectionRight.TabStop = True
        Me.RadioButtonDirectionRight.Text = "Right"
        Me.RadioButtonDirectionRight.UseVisualStyleBackColor = True
        '
        'CheckBoxCheckEndCuts
        '
        Me.CheckBoxCheckEndCuts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCheckEndCuts.AutoSize = True
        Me.CheckBoxCheckEndCuts.Location = New System.Drawing.Point(3, 156)
        Me.CheckBoxCheckEndCuts.Name = "CheckBoxCheckEndCuts"
        Me.CheckBoxCheckEndCuts.Size = New System.Drawing.Size(101, 17)
        Me.CheckBoxCheckEndCuts.TabIndex = 58
        Me.CheckBoxCheckEndCuts.Text = "Check end cuts"
        Me.CheckBoxCheckEndCuts.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel3.SetColumnSpan(Me.TableLayoutPanel5, 2)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.RadioButtonLengthen, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.RadioButtonShorten, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelNoSpaceLeft, 2, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 183)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(223, 23)
        Me.TableLayoutPanel5.TabIndex = 59
        '
        'RadioButtonLengthen
        '
        Me.RadioButtonLengthen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonLengthen.AutoSize = True
        Me.RadioButtonLengthen.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonLengthen.Name = "RadioButtonLengthen"
        Me.RadioButtonLengthen.Size = New System.Drawing.Size(70, 17)
        Me.RadioButtonLengthen.TabIndex = 0
        Me.RadioButtonLengthen.TabStop = True
        Me.RadioButtonLengthen.Text = "Lengthen"
        Me.RadioButtonLengthen.UseVisualStyleBackColor = True
        '
        'RadioButtonShorten
        '
        Me.RadioButtonShorten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonShorten.AutoSize = True
        Me.RadioButtonShorten.Location = New System.Drawing.Point(79, 3)
        Me.RadioButtonShorten.Name = "RadioButtonShorten"
        Me.RadioButtonShorten.Size = New System.Drawing.Size(62, 17)
        Me.RadioButtonShorten.TabIndex = 1
        Me.RadioButtonShorten.TabStop = True
        Me.RadioButtonShorten.Text = "Shorten"
        Me.RadioButtonShorten.UseVisualStyleBackColor = True
        '
        'LabelNoSpaceLeft
        '
        Me.LabelNoSpaceLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelNoSpaceLeft.AutoSize = True
        Me.LabelNoSpaceLeft.ForeColor = System.Drawing.Color.Red
        Me.LabelNoSpaceLeft.Location = New System.Drawing.Point(147, 5)
        Me.LabelNoSpaceLeft.Name = "LabelNoSpaceLeft"
        Me.LabelNoSpaceLeft.Size = New System.Drawing.Size(73, 13)
        Me.LabelNoSpaceLeft.TabIndex = 60
        Me.LabelNoSpaceLeft.Text = "No space left."
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(99, 248)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Action"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox3.Location = New System.Drawing.Point(108, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(241, 248)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Configuration"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel1, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox3, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(352, 289)
        Me.TableLayoutPanel6.TabIndex = 11
        '
        'FormCopyTruss
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(379, 316)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCopyTruss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Move/Copy/Array/AutoArray Truss"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonOK As Windows.Forms.Button
    Friend WithEvents ButtonCancel As Windows.Forms.Button
    Friend WithEvents RadioButtonActionMove As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonActionCopy As Windows.Forms.RadioButton
    Friend WithEvents TextBoxSpacing As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxAmount As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents RadioButtonActionArray As Windows.Forms.RadioButton
    Friend WithEvents CheckBoxIncrementNumber As Windows.Forms.CheckBox
    Friend WithEvents RadioButtonActionAutoArray As Windows.Forms.RadioButton
    Friend WithEvents LabelAmount As Windows.Forms.Label
    Friend WithEvents LabelSpacing As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelDirection As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButtonDirectionLeft As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDirectionRight As Windows.Forms.RadioButton
    Friend WithEvents CheckBoxCheckEndCuts As Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel5 As Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButtonLengthen As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonShorten As Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelNoSpaceLeft As Windows.Forms.Label
    Friend WithEvents CheckBoxUpdateFromRoof As Windows.Forms.CheckBox
End Class
