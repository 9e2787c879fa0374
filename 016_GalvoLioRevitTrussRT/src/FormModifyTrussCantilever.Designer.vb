<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormModifyTrussCantilever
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormModifyTrussCantilever))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.CheckBoxCantilWedge = New System.Windows.Forms.CheckBox()
        Me.PictureBoxCantilWedgeOn = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCantilWedgeOff = New System.Windows.Forms.PictureBox()
        Me.CheckBoxCantilVWeb = New System.Windows.Forms.CheckBox()
        Me.PictureBoxCantilVWebOn = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCantilVWebOff = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCantilLengthIncOn = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCantilLengthIncOff = New System.Windows.Forms.PictureBox()
        Me.CheckBoxCantilLengthInc = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxCantilWedgeOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCantilWedgeOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCantilVWebOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCantilVWebOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCantilLengthIncOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCantilLengthIncOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(224, 319)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.MinimumSize = New System.Drawing.Size(70, 0)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(76, 3)
        Me.ButtonCancel.MinimumSize = New System.Drawing.Size(70, 0)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'CheckBoxCantilWedge
        '
        Me.CheckBoxCantilWedge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCantilWedge.AutoSize = True
        Me.CheckBoxCantilWedge.Location = New System.Drawing.Point(3, 155)
        Me.CheckBoxCantilWedge.Name = "CheckBoxCantilWedge"
        Me.CheckBoxCantilWedge.Size = New System.Drawing.Size(61, 17)
        Me.CheckBoxCantilWedge.TabIndex = 1
        Me.CheckBoxCantilWedge.Text = "Wedge"
        Me.CheckBoxCantilWedge.UseVisualStyleBackColor = True
        '
        'PictureBoxCantilWedgeOn
        '
        Me.PictureBoxCantilWedgeOn.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilWedgeOn.Image = CType(resources.GetObject("PictureBoxCantilWedgeOn.Image"), System.Drawing.Image)
        Me.PictureBoxCantilWedgeOn.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilWedgeOn.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilWedgeOn.Name = "PictureBoxCantilWedgeOn"
        Me.PictureBoxCantilWedgeOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 3)
        Me.PictureBoxCantilWedgeOn.Size = New System.Drawing.Size(104, 64)
        Me.PictureBoxCantilWedgeOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilWedgeOn.TabIndex = 2
        Me.PictureBoxCantilWedgeOn.TabStop = False
        '
        'PictureBoxCantilWedgeOff
        '
        Me.PictureBoxCantilWedgeOff.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilWedgeOff.Image = CType(resources.GetObject("PictureBoxCantilWedgeOff.Image"), System.Drawing.Image)
        Me.PictureBoxCantilWedgeOff.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilWedgeOff.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilWedgeOff.Name = "PictureBoxCantilWedgeOff"
        Me.PictureBoxCantilWedgeOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 3)
        Me.PictureBoxCantilWedgeOff.Size = New System.Drawing.Size(104, 64)
        Me.PictureBoxCantilWedgeOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilWedgeOff.TabIndex = 3
        Me.PictureBoxCantilWedgeOff.TabStop = False
        '
        'CheckBoxCantilVWeb
        '
        Me.CheckBoxCantilVWeb.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCantilVWeb.AutoSize = True
        Me.CheckBoxCantilVWeb.Location = New System.Drawing.Point(3, 227)
        Me.CheckBoxCantilVWeb.Name = "CheckBoxCantilVWeb"
        Me.CheckBoxCantilVWeb.Size = New System.Drawing.Size(122, 17)
        Me.CheckBoxCantilVWeb.TabIndex = 4
        Me.CheckBoxCantilVWeb.Text = "Vertical support web"
        Me.CheckBoxCantilVWeb.UseVisualStyleBackColor = True
        '
        'PictureBoxCantilVWebOn
        '
        Me.PictureBoxCantilVWebOn.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilVWebOn.Image = CType(resources.GetObject("PictureBoxCantilVWebOn.Image"), System.Drawing.Image)
        Me.PictureBoxCantilVWebOn.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilVWebOn.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilVWebOn.Name = "PictureBoxCantilVWebOn"
        Me.PictureBoxCantilVWebOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 3)
        Me.PictureBoxCantilVWebOn.Size = New System.Drawing.Size(104, 64)
        Me.PictureBoxCantilVWebOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilVWebOn.TabIndex = 5
        Me.PictureBoxCantilVWebOn.TabStop = False
        '
        'PictureBoxCantilVWebOff
        '
        Me.PictureBoxCantilVWebOff.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilVWebOff.Image = CType(resources.GetObject("PictureBoxCantilVWebOff.Image"), System.Drawing.Image)
        Me.PictureBoxCantilVWebOff.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilVWebOff.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilVWebOff.Name = "PictureBoxCantilVWebOff"
        Me.PictureBoxCantilVWebOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 3)
        Me.PictureBoxCantilVWebOff.Size = New System.Drawing.Size(104, 64)
        Me.PictureBoxCantilVWebOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilVWebOff.TabIndex = 6
        Me.PictureBoxCantilVWebOff.TabStop = False
        '
        'PictureBoxCantilLengthIncOn
        '
        Me.PictureBoxCantilLengthIncOn.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilLengthIncOn.Image = CType(resources.GetObject("PictureBoxCantilLengthIncOn.Image"), System.Drawing.Image)
        Me.PictureBoxCantilLengthIncOn.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilLengthIncOn.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilLengthIncOn.Name = "PictureBoxCantilLengthIncOn"
        Me.PictureBoxCantilLengthIncOn.Padding = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.PictureBoxCantilLengthIncOn.Size = New System.Drawing.Size(193, 120)
        Me.PictureBoxCantilLengthIncOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilLengthIncOn.TabIndex = 10
        Me.PictureBoxCantilLengthIncOn.TabStop = False
        '
        'PictureBoxCantilLengthIncOff
        '
        Me.PictureBoxCantilLengthIncOff.BackColor = System.Drawing.Color.White
        Me.PictureBoxCantilLengthIncOff.Image = CType(resources.GetObject("PictureBoxCantilLengthIncOff.Image"), System.Drawing.Image)
        Me.PictureBoxCantilLengthIncOff.Location = New System.Drawing.Point(1, 1)
        Me.PictureBoxCantilLengthIncOff.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxCantilLengthIncOff.Name = "PictureBoxCantilLengthIncOff"
        Me.PictureBoxCantilLengthIncOff.Padding = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.PictureBoxCantilLengthIncOff.Size = New System.Drawing.Size(193, 120)
        Me.PictureBoxCantilLengthIncOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCantilLengthIncOff.TabIndex = 11
        Me.PictureBoxCantilLengthIncOff.TabStop = False
        '
        'CheckBoxCantilLengthInc
        '
        Me.CheckBoxCantilLengthInc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxCantilLengthInc.AutoSize = True
        Me.CheckBoxCantilLengthInc.Location = New System.Drawing.Point(3, 49)
        Me.CheckBoxCantilLengthInc.Name = "CheckBoxCantilLengthInc"
        Me.CheckBoxCantilLengthInc.Size = New System.Drawing.Size(148, 30)
        Me.CheckBoxCantilLengthInc.TabIndex = 12
        Me.CheckBoxCantilLengthInc.Text = "Cantilever length included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in panel calculation"
        Me.CheckBoxCantilLengthInc.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(373, 351)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 310)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cantilever settings"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Panel4, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxCantilVWeb, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxCantilLengthInc, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxCantilWedge, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(355, 272)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'Panel4
        '
        Me.Panel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel4.Controls.Add(Me.PictureBoxCantilVWebOff)
        Me.Panel4.Controls.Add(Me.PictureBoxCantilVWebOn)
        Me.Panel4.Location = New System.Drawing.Point(157, 203)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(106, 66)
        Me.Panel4.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel3.Controls.Add(Me.PictureBoxCantilWedgeOff)
        Me.Panel3.Controls.Add(Me.PictureBoxCantilWedgeOn)
        Me.Panel3.Location = New System.Drawing.Point(157, 131)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(106, 66)
        Me.Panel3.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBoxCantilLengthIncOn)
        Me.Panel1.Controls.Add(Me.PictureBoxCantilLengthIncOff)
        Me.Panel1.Location = New System.Drawing.Point(157, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(195, 122)
        Me.Panel1.TabIndex = 15
        '
        'FormModifyTrussCantilever
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(692, 560)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(35, 35)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifyTrussCantilever"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Truss configuration: Cantilever"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBoxCantilWedgeOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCantilWedgeOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCantilVWebOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCantilVWebOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCantilLengthIncOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCantilLengthIncOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents CheckBoxCantilWedge As CheckBox
    Friend WithEvents PictureBoxCantilWedgeOn As PictureBox
    Friend WithEvents PictureBoxCantilWedgeOff As PictureBox
    Friend WithEvents CheckBoxCantilVWeb As CheckBox
    Friend WithEvents PictureBoxCantilVWebOn As PictureBox
    Friend WithEvents PictureBoxCantilVWebOff As PictureBox
    Friend WithEvents PictureBoxCantilLengthIncOn As PictureBox
    Friend WithEvents PictureBoxCantilLengthIncOff As PictureBox
    Friend WithEvents CheckBoxCantilLengthInc As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents GroupBox1 As GroupBox
End Class
