<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogConfigFrameTwoBeams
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
        Me.TextBoxSpacing = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxOffset = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxBeamB = New System.Windows.Forms.TextBox()
        Me.LabelBeamB = New System.Windows.Forms.Label()
        Me.TextBoxBeamH = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(152, 197)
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
        'TextBoxSpacing
        '
        Me.TextBoxSpacing.Location = New System.Drawing.Point(131, 102)
        Me.TextBoxSpacing.Name = "TextBoxSpacing"
        Me.TextBoxSpacing.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxSpacing.TabIndex = 3
        Me.TextBoxSpacing.Text = "100.00"
        Me.TextBoxSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 105)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Spacing"
        '
        'TextBoxOffset
        '
        Me.TextBoxOffset.Location = New System.Drawing.Point(131, 128)
        Me.TextBoxOffset.Name = "TextBoxOffset"
        Me.TextBoxOffset.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxOffset.TabIndex = 4
        Me.TextBoxOffset.Text = "100.00"
        Me.TextBoxOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(49, 131)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Bottom offset"
        '
        'TextBoxBeamB
        '
        Me.TextBoxBeamB.Location = New System.Drawing.Point(131, 39)
        Me.TextBoxBeamB.Name = "TextBoxBeamB"
        Me.TextBoxBeamB.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxBeamB.TabIndex = 1
        Me.TextBoxBeamB.Text = "100.00"
        Me.TextBoxBeamB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelBeamB
        '
        Me.LabelBeamB.AutoSize = True
        Me.LabelBeamB.Location = New System.Drawing.Point(105, 42)
        Me.LabelBeamB.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelBeamB.Name = "LabelBeamB"
        Me.LabelBeamB.Size = New System.Drawing.Size(13, 13)
        Me.LabelBeamB.TabIndex = 47
        Me.LabelBeamB.Text = "b"
        '
        'TextBoxBeamH
        '
        Me.TextBoxBeamH.Location = New System.Drawing.Point(131, 65)
        Me.TextBoxBeamH.Name = "TextBoxBeamH"
        Me.TextBoxBeamH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxBeamH.TabIndex = 2
        Me.TextBoxBeamH.Text = "100.00"
        Me.TextBoxBeamH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(105, 68)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "h"
        '
        'DialogConfigFrameTwoBeams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 238)
        Me.Controls.Add(Me.TextBoxBeamH)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxBeamB)
        Me.Controls.Add(Me.LabelBeamB)
        Me.Controls.Add(Me.TextBoxOffset)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxSpacing)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogConfigFrameTwoBeams"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Frame Two Beams"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextBoxSpacing As Windows.Forms.TextBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents TextBoxOffset As Windows.Forms.TextBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents TextBoxBeamB As Windows.Forms.TextBox
    Friend WithEvents LabelBeamB As Windows.Forms.Label
    Friend WithEvents TextBoxBeamH As Windows.Forms.TextBox
    Friend WithEvents Label2 As Windows.Forms.Label
End Class
