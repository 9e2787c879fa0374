<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAutoCopyTrusses
    Inherits Tallenex.Mui.Forms.MuiForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.TextBoxSpacing = New Tallenex.Gui.Forms.GuiTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButtonLessSpacingMiddle = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonLessSpacingBothSides = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLessSpacingOneSide = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonPickTruss = New System.Windows.Forms.Button()
        Me.CheckBoxUpdateFromRoof = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(201, 135)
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
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSpacing.GuiValue = 50.0R
        Me.TextBoxSpacing.Location = New System.Drawing.Point(85, 3)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxSpacing.TabIndex = 1
        Me.TextBoxSpacing.Text = "600,000"
        Me.TextBoxSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Spacing"
        '
        'RadioButtonLessSpacingMiddle
        '
        Me.RadioButtonLessSpacingMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonLessSpacingMiddle.AutoSize = True
        Me.RadioButtonLessSpacingMiddle.Checked = True
        Me.RadioButtonLessSpacingMiddle.Location = New System.Drawing.Point(85, 89)
        Me.RadioButtonLessSpacingMiddle.Name = "RadioButtonLessSpacingMiddle"
        Me.RadioButtonLessSpacingMiddle.Size = New System.Drawing.Size(84, 17)
        Me.RadioButtonLessSpacingMiddle.TabIndex = 4
        Me.RadioButtonLessSpacingMiddle.TabStop = True
        Me.RadioButtonLessSpacingMiddle.Text = "in the middle"
        Me.RadioButtonLessSpacingMiddle.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 43)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Less spacing"
        '
        'RadioButtonLessSpacingBothSides
        '
        Me.RadioButtonLessSpacingBothSides.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonLessSpacingBothSides.AutoSize = True
        Me.RadioButtonLessSpacingBothSides.Location = New System.Drawing.Point(85, 66)
        Me.RadioButtonLessSpacingBothSides.Name = "RadioButtonLessSpacingBothSides"
        Me.RadioButtonLessSpacingBothSides.Size = New System.Drawing.Size(88, 17)
        Me.RadioButtonLessSpacingBothSides.TabIndex = 3
        Me.RadioButtonLessSpacingBothSides.Text = "on both sides"
        Me.RadioButtonLessSpacingBothSides.UseVisualStyleBackColor = True
        '
        'RadioButtonLessSpacingOneSide
        '
        Me.RadioButtonLessSpacingOneSide.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RadioButtonLessSpacingOneSide.AutoSize = True
        Me.RadioButtonLessSpacingOneSide.Location = New System.Drawing.Point(85, 41)
        Me.RadioButtonLessSpacingOneSide.Name = "RadioButtonLessSpacingOneSide"
        Me.RadioButtonLessSpacingOneSide.Size = New System.Drawing.Size(80, 17)
        Me.RadioButtonLessSpacingOneSide.TabIndex = 2
        Me.RadioButtonLessSpacingOneSide.Text = "on one side"
        Me.RadioButtonLessSpacingOneSide.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxSpacing, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonLessSpacingMiddle, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonLessSpacingBothSides, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonLessSpacingOneSide, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonPickTruss, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxUpdateFromRoof, 1, 5)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(350, 167)
        Me.TableLayoutPanel2.TabIndex = 48
        '
        'ButtonPickTruss
        '
        Me.ButtonPickTruss.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPickTruss.AutoSize = True
        Me.ButtonPickTruss.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPickTruss.Location = New System.Drawing.Point(201, 39)
        Me.ButtonPickTruss.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ButtonPickTruss.Name = "ButtonPickTruss"
        Me.ButtonPickTruss.Size = New System.Drawing.Size(72, 21)
        Me.ButtonPickTruss.TabIndex = 48
        Me.ButtonPickTruss.Text = "Pick truss..."
        Me.ButtonPickTruss.UseVisualStyleBackColor = True
        '
        'CheckBoxUpdateFromRoof
        '
        Me.CheckBoxUpdateFromRoof.AutoSize = True
        Me.CheckBoxUpdateFromRoof.Checked = True
        Me.CheckBoxUpdateFromRoof.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxUpdateFromRoof.Location = New System.Drawing.Point(85, 112)
        Me.CheckBoxUpdateFromRoof.Name = "CheckBoxUpdateFromRoof"
        Me.CheckBoxUpdateFromRoof.Size = New System.Drawing.Size(110, 17)
        Me.CheckBoxUpdateFromRoof.TabIndex = 49
        Me.CheckBoxUpdateFromRoof.Text = "Update from Roof"
        Me.CheckBoxUpdateFromRoof.UseVisualStyleBackColor = True
        '
        'FormAutoCopyTrusses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 189)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAutoCopyTrusses"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AutoCopy Trusses"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents TextBoxSpacing As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents RadioButtonLessSpacingMiddle As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents RadioButtonLessSpacingBothSides As RadioButton
    Friend WithEvents RadioButtonLessSpacingOneSide As RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonPickTruss As System.Windows.Forms.Button
    Friend WithEvents CheckBoxUpdateFromRoof As System.Windows.Forms.CheckBox
End Class
