<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DialogModifyTrussSystem
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogModifyTrussSystem))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CheckBoxHipGirderTrusses = New System.Windows.Forms.CheckBox()
        Me.CheckBoxJackTrusses = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxSystemType = New System.Windows.Forms.ComboBox()
        Me.PanelTypeImages = New System.Windows.Forms.Panel()
        Me.PictureBoxTypeImage = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelButtCut = New System.Windows.Forms.Label()
        Me.TextBoxButtCut = New System.Windows.Forms.TextBox()
        Me.CheckBoxRafterSupport = New System.Windows.Forms.CheckBox()
        Me.CheckBoxValleyPlacementTopDown = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBoxGirder = New System.Windows.Forms.PictureBox()
        Me.PictureBoxRafter = New System.Windows.Forms.PictureBox()
        Me.ButtonHipConfiguration = New System.Windows.Forms.Button()
        Me.CheckBoxBottomChordOfValley = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxSheetingThickness = New System.Windows.Forms.TextBox()
        Me.TextBoxTrussSecondGirderPly = New System.Windows.Forms.TextBox()
        Me.LabelTrussSecondGirderPly = New System.Windows.Forms.Label()
        Me.TextBoxTrussGirderPly = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelTypeImages.SuspendLayout()
        CType(Me.PictureBoxTypeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBoxGirder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxRafter, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(481, 352)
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
        'CheckBoxHipGirderTrusses
        '
        Me.CheckBoxHipGirderTrusses.AutoSize = True
        Me.CheckBoxHipGirderTrusses.Location = New System.Drawing.Point(141, 69)
        Me.CheckBoxHipGirderTrusses.Name = "CheckBoxHipGirderTrusses"
        Me.CheckBoxHipGirderTrusses.Size = New System.Drawing.Size(124, 17)
        Me.CheckBoxHipGirderTrusses.TabIndex = 3
        Me.CheckBoxHipGirderTrusses.Text = "Corner Girder trusses"
        Me.CheckBoxHipGirderTrusses.UseVisualStyleBackColor = True
        '
        'CheckBoxJackTrusses
        '
        Me.CheckBoxJackTrusses.AutoSize = True
        Me.CheckBoxJackTrusses.Location = New System.Drawing.Point(141, 46)
        Me.CheckBoxJackTrusses.Name = "CheckBoxJackTrusses"
        Me.CheckBoxJackTrusses.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxJackTrusses.TabIndex = 2
        Me.CheckBoxJackTrusses.Text = "Jack Trusses"
        Me.CheckBoxJackTrusses.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 22)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "System type"
        '
        'ComboBoxSystemType
        '
        Me.ComboBoxSystemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSystemType.FormattingEnabled = True
        Me.ComboBoxSystemType.Location = New System.Drawing.Point(141, 19)
        Me.ComboBoxSystemType.Name = "ComboBoxSystemType"
        Me.ComboBoxSystemType.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxSystemType.Sorted = True
        Me.ComboBoxSystemType.TabIndex = 1
        '
        'PanelTypeImages
        '
        Me.PanelTypeImages.BackColor = System.Drawing.Color.White
        Me.PanelTypeImages.Controls.Add(Me.PictureBoxTypeImage)
        Me.PanelTypeImages.Controls.Add(Me.Label8)
        Me.PanelTypeImages.Location = New System.Drawing.Point(612, 12)
        Me.PanelTypeImages.Name = "PanelTypeImages"
        Me.PanelTypeImages.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelTypeImages.Size = New System.Drawing.Size(670, 260)
        Me.PanelTypeImages.TabIndex = 68
        Me.PanelTypeImages.Visible = False
        '
        'PictureBoxTypeImage
        '
        Me.PictureBoxTypeImage.Image = Global.GalvoLio.Revit.TrussRT.My.Resources.Resources.TST_California_BE_HR_JR
        Me.PictureBoxTypeImage.Location = New System.Drawing.Point(10, 10)
        Me.PictureBoxTypeImage.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBoxTypeImage.Name = "PictureBoxTypeImage"
        Me.PictureBoxTypeImage.Size = New System.Drawing.Size(650, 240)
        Me.PictureBoxTypeImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxTypeImage.TabIndex = 16
        Me.PictureBoxTypeImage.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(263, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "NO IMAGE AVAILABLE"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelButtCut)
        Me.GroupBox1.Controls.Add(Me.TextBoxButtCut)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRafterSupport)
        Me.GroupBox1.Controls.Add(Me.CheckBoxValleyPlacementTopDown)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.ButtonHipConfiguration)
        Me.GroupBox1.Controls.Add(Me.CheckBoxBottomChordOfValley)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TextBoxSheetingThickness)
        Me.GroupBox1.Controls.Add(Me.TextBoxTrussSecondGirderPly)
        Me.GroupBox1.Controls.Add(Me.LabelTrussSecondGirderPly)
        Me.GroupBox1.Controls.Add(Me.TextBoxTrussGirderPly)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.CheckBoxHipGirderTrusses)
        Me.GroupBox1.Controls.Add(Me.CheckBoxJackTrusses)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSystemType)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(612, 327)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Truss system configuration"
        '
        'LabelButtCut
        '
        Me.LabelButtCut.AutoSize = True
        Me.LabelButtCut.Location = New System.Drawing.Point(84, 136)
        Me.LabelButtCut.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelButtCut.Name = "LabelButtCut"
        Me.LabelButtCut.Size = New System.Drawing.Size(44, 13)
        Me.LabelButtCut.TabIndex = 81
        Me.LabelButtCut.Text = "Butt cut"
        '
        'TextBoxButtCut
        '
        Me.TextBoxButtCut.Location = New System.Drawing.Point(141, 133)
        Me.TextBoxButtCut.Name = "TextBoxButtCut"
        Me.TextBoxButtCut.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxButtCut.TabIndex = 80
        Me.TextBoxButtCut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBoxRafterSupport
        '
        Me.CheckBoxRafterSupport.AutoSize = True
        Me.CheckBoxRafterSupport.Location = New System.Drawing.Point(141, 101)
        Me.CheckBoxRafterSupport.Name = "CheckBoxRafterSupport"
        Me.CheckBoxRafterSupport.Size = New System.Drawing.Size(93, 17)
        Me.CheckBoxRafterSupport.TabIndex = 79
        Me.CheckBoxRafterSupport.Text = "Rafter support"
        Me.CheckBoxRafterSupport.UseVisualStyleBackColor = True
        '
        'CheckBoxValleyPlacementTopDown
        '
        Me.CheckBoxValleyPlacementTopDown.AutoSize = True
        Me.CheckBoxValleyPlacementTopDown.Location = New System.Drawing.Point(141, 235)
        Me.CheckBoxValleyPlacementTopDown.Name = "CheckBoxValleyPlacementTopDown"
        Me.CheckBoxValleyPlacementTopDown.Size = New System.Drawing.Size(163, 17)
        Me.CheckBoxValleyPlacementTopDown.TabIndex = 6
        Me.CheckBoxValleyPlacementTopDown.Text = "Valley placement - Top down"
        Me.CheckBoxValleyPlacementTopDown.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBoxGirder)
        Me.Panel2.Controls.Add(Me.PictureBoxRafter)
        Me.Panel2.Location = New System.Drawing.Point(408, 19)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(186, 166)
        Me.Panel2.TabIndex = 78
        '
        'PictureBoxGirder
        '
        Me.PictureBoxGirder.Image = CType(resources.GetObject("PictureBoxGirder.Image"), System.Drawing.Image)
        Me.PictureBoxGirder.Location = New System.Drawing.Point(3, 3)
        Me.PictureBoxGirder.Name = "PictureBoxGirder"
        Me.PictureBoxGirder.Size = New System.Drawing.Size(180, 160)
        Me.PictureBoxGirder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxGirder.TabIndex = 27
        Me.PictureBoxGirder.TabStop = False
        '
        'PictureBoxRafter
        '
        Me.PictureBoxRafter.Image = CType(resources.GetObject("PictureBoxRafter.Image"), System.Drawing.Image)
        Me.PictureBoxRafter.Location = New System.Drawing.Point(3, 3)
        Me.PictureBoxRafter.Name = "PictureBoxRafter"
        Me.PictureBoxRafter.Size = New System.Drawing.Size(180, 160)
        Me.PictureBoxRafter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxRafter.TabIndex = 28
        Me.PictureBoxRafter.TabStop = False
        '
        'ButtonHipConfiguration
        '
        Me.ButtonHipConfiguration.Location = New System.Drawing.Point(439, 191)
        Me.ButtonHipConfiguration.Name = "ButtonHipConfiguration"
        Me.ButtonHipConfiguration.Size = New System.Drawing.Size(125, 23)
        Me.ButtonHipConfiguration.TabIndex = 9
        Me.ButtonHipConfiguration.Text = "Jack configuration..."
        Me.ButtonHipConfiguration.UseVisualStyleBackColor = True
        '
        'CheckBoxBottomChordOfValley
        '
        Me.CheckBoxBottomChordOfValley.AutoSize = True
        Me.CheckBoxBottomChordOfValley.Location = New System.Drawing.Point(141, 258)
        Me.CheckBoxBottomChordOfValley.Name = "CheckBoxBottomChordOfValley"
        Me.CheckBoxBottomChordOfValley.Size = New System.Drawing.Size(150, 17)
        Me.CheckBoxBottomChordOfValley.TabIndex = 7
        Me.CheckBoxBottomChordOfValley.Text = "Cut bottom chord of Valley"
        Me.CheckBoxBottomChordOfValley.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 294)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(97, 13)
        Me.Label13.TabIndex = 75
        Me.Label13.Text = "Sheeting thickness"
        '
        'TextBoxSheetingThickness
        '
        Me.TextBoxSheetingThickness.Location = New System.Drawing.Point(141, 291)
        Me.TextBoxSheetingThickness.Name = "TextBoxSheetingThickness"
        Me.TextBoxSheetingThickness.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSheetingThickness.TabIndex = 8
        Me.TextBoxSheetingThickness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTrussSecondGirderPly
        '
        Me.TextBoxTrussSecondGirderPly.Location = New System.Drawing.Point(141, 197)
        Me.TextBoxTrussSecondGirderPly.Name = "TextBoxTrussSecondGirderPly"
        Me.TextBoxTrussSecondGirderPly.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxTrussSecondGirderPly.TabIndex = 5
        Me.TextBoxTrussSecondGirderPly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelTrussSecondGirderPly
        '
        Me.LabelTrussSecondGirderPly.AutoSize = True
        Me.LabelTrussSecondGirderPly.Location = New System.Drawing.Point(12, 200)
        Me.LabelTrussSecondGirderPly.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.LabelTrussSecondGirderPly.Name = "LabelTrussSecondGirderPly"
        Me.LabelTrussSecondGirderPly.Size = New System.Drawing.Size(116, 13)
        Me.LabelTrussSecondGirderPly.TabIndex = 72
        Me.LabelTrussSecondGirderPly.Text = "Truss second girder ply"
        '
        'TextBoxTrussGirderPly
        '
        Me.TextBoxTrussGirderPly.Location = New System.Drawing.Point(141, 171)
        Me.TextBoxTrussGirderPly.Name = "TextBoxTrussGirderPly"
        Me.TextBoxTrussGirderPly.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxTrussGirderPly.TabIndex = 4
        Me.TextBoxTrussGirderPly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(50, 174)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "Truss girder ply"
        '
        'DialogModifyTrussSystem
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(639, 393)
        Me.Controls.Add(Me.PanelTypeImages)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogModifyTrussSystem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Modify Truss System"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelTypeImages.ResumeLayout(False)
        Me.PanelTypeImages.PerformLayout()
        CType(Me.PictureBoxTypeImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBoxGirder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxRafter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents CheckBoxHipGirderTrusses As CheckBox
    Friend WithEvents CheckBoxJackTrusses As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxSystemType As ComboBox
    Friend WithEvents PanelTypeImages As Panel
    Friend WithEvents PictureBoxTypeImage As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxTrussSecondGirderPly As TextBox
    Friend WithEvents LabelTrussSecondGirderPly As Label
    Friend WithEvents TextBoxTrussGirderPly As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CheckBoxBottomChordOfValley As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBoxSheetingThickness As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBoxGirder As PictureBox
    Friend WithEvents PictureBoxRafter As PictureBox
    Friend WithEvents ButtonHipConfiguration As Button
    Friend WithEvents CheckBoxValleyPlacementTopDown As CheckBox
    Friend WithEvents CheckBoxRafterSupport As CheckBox
    Friend WithEvents LabelButtCut As Label
    Friend WithEvents TextBoxButtCut As TextBox
End Class
