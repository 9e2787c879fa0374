Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHipValley
    Inherits Tallenex.Mui.Forms.MuiForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormHipValley))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New Tallenex.Mui.Forms.MuiButton()
        Me.ButtonCancel = New Tallenex.Mui.Forms.MuiButton()
        Me.ComboBoxBeam = New System.Windows.Forms.ComboBox()
        Me.TextBoxB = New System.Windows.Forms.TextBox()
        Me.TextBoxH = New System.Windows.Forms.TextBox()
        Me.TextBoxCutH = New System.Windows.Forms.TextBox()
        Me.LabelB = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelH = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelCutH = New Tallenex.Mui.Forms.MuiLabel()
        Me.LabelEndType = New Tallenex.Mui.Forms.MuiLabel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBeamType = New Tallenex.Mui.Forms.MuiLabel()
        Me.ComboBoxBeamType = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ImageListBeams = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(182, 298)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(79, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.ButtonCancel.TabIndex = 8
        Me.ButtonCancel.Text = "Cancel"
        '
        'ComboBoxBeam
        '
        Me.ComboBoxBeam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxBeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeam.ItemHeight = 120
        Me.ComboBoxBeam.Location = New System.Drawing.Point(5, 18)
        Me.ComboBoxBeam.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxBeam.MaxDropDownItems = 3
        Me.ComboBoxBeam.Name = "ComboBoxBeam"
        Me.ComboBoxBeam.Size = New System.Drawing.Size(193, 126)
        Me.ComboBoxBeam.TabIndex = 1
        '
        'TextBoxB
        '
        Me.TextBoxB.Enabled = False
        Me.TextBoxB.Location = New System.Drawing.Point(72, 30)
        Me.TextBoxB.Name = "TextBoxB"
        Me.TextBoxB.ReadOnly = True
        Me.TextBoxB.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxB.TabIndex = 2
        Me.TextBoxB.Text = "000,00"
        '
        'TextBoxH
        '
        Me.TextBoxH.Enabled = False
        Me.TextBoxH.Location = New System.Drawing.Point(72, 56)
        Me.TextBoxH.Name = "TextBoxH"
        Me.TextBoxH.ReadOnly = True
        Me.TextBoxH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxH.TabIndex = 3
        Me.TextBoxH.Text = "000,00"
        '
        'TextBoxCutH
        '
        Me.TextBoxCutH.Location = New System.Drawing.Point(72, 87)
        Me.TextBoxCutH.Name = "TextBoxCutH"
        Me.TextBoxCutH.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxCutH.TabIndex = 4
        Me.TextBoxCutH.Text = "000,00"
        '
        'LabelB
        '
        Me.LabelB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelB.AutoSize = True
        Me.LabelB.Location = New System.Drawing.Point(53, 33)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(13, 13)
        Me.LabelB.TabIndex = 20
        Me.LabelB.Text = "b"
        '
        'LabelH
        '
        Me.LabelH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelH.AutoSize = True
        Me.LabelH.Location = New System.Drawing.Point(3, 59)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(63, 13)
        Me.LabelH.TabIndex = 21
        Me.LabelH.Text = "Depth (h, d)"
        '
        'LabelCutH
        '
        Me.LabelCutH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelCutH.AutoSize = True
        Me.LabelCutH.Location = New System.Drawing.Point(47, 90)
        Me.LabelCutH.Name = "LabelCutH"
        Me.LabelCutH.Size = New System.Drawing.Size(19, 13)
        Me.LabelCutH.TabIndex = 22
        Me.LabelCutH.Text = "h1"
        '
        'LabelEndType
        '
        Me.LabelEndType.AutoSize = True
        Me.LabelEndType.Location = New System.Drawing.Point(3, 0)
        Me.LabelEndType.MuiFormat = "{0}:"
        Me.LabelEndType.Name = "LabelEndType"
        Me.LabelEndType.Size = New System.Drawing.Size(52, 13)
        Me.LabelEndType.TabIndex = 23
        Me.LabelEndType.Text = "End type:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxCutH, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelBeamType, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelB, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCutH, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxB, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxH, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelH, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxBeamType, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(325, 110)
        Me.TableLayoutPanel2.TabIndex = 25
        '
        'LabelBeamType
        '
        Me.LabelBeamType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelBeamType.AutoSize = True
        Me.LabelBeamType.Location = New System.Drawing.Point(6, 7)
        Me.LabelBeamType.MuiFormat = "{0}:"
        Me.LabelBeamType.Name = "LabelBeamType"
        Me.LabelBeamType.Size = New System.Drawing.Size(60, 13)
        Me.LabelBeamType.TabIndex = 28
        Me.LabelBeamType.Text = "Beam type:"
        '
        'ComboBoxBeamType
        '
        Me.ComboBoxBeamType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxBeamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeamType.FormattingEnabled = True
        Me.ComboBoxBeamType.Location = New System.Drawing.Point(72, 3)
        Me.ComboBoxBeamType.Name = "ComboBoxBeamType"
        Me.ComboBoxBeamType.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxBeamType.TabIndex = 29
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.LabelEndType, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBoxBeam, 0, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(331, 149)
        Me.TableLayoutPanel4.TabIndex = 27
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Location = New System.Drawing.Point(3, 158)
        Me.Panel1.MinimumSize = New System.Drawing.Size(0, 110)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(331, 134)
        Me.Panel1.TabIndex = 29
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 10, 10)
        Me.TableLayoutPanel3.MinimumSize = New System.Drawing.Size(300, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(337, 330)
        Me.TableLayoutPanel3.TabIndex = 30
        '
        'ImageListBeams
        '
        Me.ImageListBeams.ImageStream = CType(resources.GetObject("ImageListBeams.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBeams.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBeams.Images.SetKeyName(0, "beam_end_cropped_dz_merged2_resized0.png")
        Me.ImageListBeams.Images.SetKeyName(1, "beam_end_cropped_dz_merged2_resized0-1.png")
        Me.ImageListBeams.Images.SetKeyName(2, "beam_end_cropped_dz_merged2_resized1.png")
        Me.ImageListBeams.Images.SetKeyName(3, "beam_end_cropped_dz_merged2_resized2.png")
        '
        'FormHipValley
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(366, 380)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.MuiVariant = "Hip"
        Me.Name = "FormHipValley"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configure BeamName"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ComboBoxBeam As ComboBox
    Friend WithEvents TextBoxB As TextBox
    Friend WithEvents TextBoxH As TextBox
    Friend WithEvents TextBoxCutH As TextBox
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelCutH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelEndType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents LabelBeamType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents ComboBoxBeamType As ComboBox
End Class
End Namespace
