<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogConfigGrid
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogConfigGrid))
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.OK_Button = New System.Windows.Forms.Button()
            Me.Cancel_Button = New System.Windows.Forms.Button()
            Me.ComboBoxGridType = New System.Windows.Forms.ComboBox()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.RadioButtonTop = New System.Windows.Forms.RadioButton()
            Me.RadioButtonBottom = New System.Windows.Forms.RadioButton()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.TextBoxSetBack = New System.Windows.Forms.TextBox()
            Me.TextBoxSpacing = New System.Windows.Forms.TextBox()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.Label6 = New System.Windows.Forms.Label()
            Me.LabelTrussB = New System.Windows.Forms.Label()
            Me.TextBoxTrussB = New System.Windows.Forms.TextBox()
            Me.LabelSideOverhang = New System.Windows.Forms.Label()
            Me.TextBoxSideOverhang = New System.Windows.Forms.TextBox()
            Me.LabelSidePitch = New System.Windows.Forms.Label()
            Me.TextBoxSidePitch = New System.Windows.Forms.TextBox()
            Me.Label7 = New System.Windows.Forms.Label()
            Me.TextBoxRoofWidth = New System.Windows.Forms.TextBox()
            Me.PictureBoxGirder = New System.Windows.Forms.PictureBox()
            Me.PictureBoxRafter = New System.Windows.Forms.PictureBox()
            Me.ButtonHipConfiguration = New System.Windows.Forms.Button()
            Me.ButtonJackExpert = New System.Windows.Forms.Button()
            Me.CheckBoxJackTruss = New System.Windows.Forms.CheckBox()
            Me.TextBoxTrussGirderPly = New System.Windows.Forms.TextBox()
            Me.Label9 = New System.Windows.Forms.Label()
            Me.LabelOffset = New System.Windows.Forms.Label()
            Me.TextBoxOffset = New System.Windows.Forms.TextBox()
            Me.Label11 = New System.Windows.Forms.Label()
            Me.TextBoxHeelHeight = New System.Windows.Forms.TextBox()
            Me.ButtonUpdateFromRoof = New System.Windows.Forms.Button()
            Me.Label12 = New System.Windows.Forms.Label()
            Me.TextBoxTrussH = New System.Windows.Forms.TextBox()
            Me.Panel2 = New System.Windows.Forms.Panel()
            Me.PanelTypeImages = New System.Windows.Forms.Panel()
            Me.PictureBoxTypeImage = New System.Windows.Forms.PictureBox()
            Me.Label8 = New System.Windows.Forms.Label()
            Me.Label13 = New System.Windows.Forms.Label()
            Me.TextBoxSheetingThickness = New System.Windows.Forms.TextBox()
            Me.CheckBoxValleyPlacementTopDown = New System.Windows.Forms.CheckBox()
            Me.CheckBoxBottomChordOfValley = New System.Windows.Forms.CheckBox()
            Me.TextBoxTrussSecondGirderPly = New System.Windows.Forms.TextBox()
            Me.CheckBoxMainRoof = New System.Windows.Forms.CheckBox()
            Me.CheckBoxSetBackAutoSearchRight = New System.Windows.Forms.CheckBox()
            Me.CheckBoxSetBackAutoSearchLeft = New System.Windows.Forms.CheckBox()
            Me.TextBoxActualSetBack = New System.Windows.Forms.TextBox()
            Me.Label14 = New System.Windows.Forms.Label()
            Me.LabelEndPitch = New System.Windows.Forms.Label()
            Me.TextBoxEndPitch = New System.Windows.Forms.TextBox()
            Me.LabelEndOverhang = New System.Windows.Forms.Label()
            Me.TextBoxEndOverhang = New System.Windows.Forms.TextBox()
            Me.CheckBoxValleyHalfSpacing = New System.Windows.Forms.CheckBox()
            Me.Label17 = New System.Windows.Forms.Label()
            Me.TextBoxLeftLineLength = New System.Windows.Forms.TextBox()
            Me.Label18 = New System.Windows.Forms.Label()
            Me.TextBoxRightLineLength = New System.Windows.Forms.TextBox()
            Me.TextBoxLeftRidge = New System.Windows.Forms.TextBox()
            Me.TextBoxRightRidge = New System.Windows.Forms.TextBox()
            Me.Label21 = New System.Windows.Forms.Label()
            Me.TextBoxValleyPitch = New System.Windows.Forms.TextBox()
            Me.Label22 = New System.Windows.Forms.Label()
            Me.PictureBoxLockRightRidge = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockLeftRidge = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockRightLineLength = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockLeftLineLength = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockHeelHeight = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockOffset = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockEndOverhang = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockSideOverhang = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockValleyPitch = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockEndPitch = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockSidePitch = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockRoofWidth = New System.Windows.Forms.PictureBox()
            Me.CheckBoxFormLeftRidge = New System.Windows.Forms.CheckBox()
            Me.CheckBoxFormRightRidge = New System.Windows.Forms.CheckBox()
            Me.PictureBoxLockLeftRidgeGray = New System.Windows.Forms.PictureBox()
            Me.PictureBoxLockRightRidgeGray = New System.Windows.Forms.PictureBox()
            Me.CheckBoxSecondGirder = New System.Windows.Forms.CheckBox()
            Me.CheckBoxRoofTopFaces = New System.Windows.Forms.CheckBox()
            Me.LabelHeelHeightError = New System.Windows.Forms.Label()
            Me.LabelNotByWallsCorrectOverhang = New System.Windows.Forms.Label()
            Me.LabelValleyOverhang = New System.Windows.Forms.Label()
            Me.TextBoxValleyOverhang = New System.Windows.Forms.TextBox()
            Me.PictureBoxLockValleyOverhang = New System.Windows.Forms.PictureBox()
            Me.TableLayoutPanel1.SuspendLayout()
            CType(Me.PictureBoxGirder, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxRafter, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel2.SuspendLayout()
            Me.PanelTypeImages.SuspendLayout()
            CType(Me.PictureBoxTypeImage, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockRightRidge, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockLeftRidge, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockRightLineLength, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockLeftLineLength, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockHeelHeight, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockOffset, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockEndOverhang, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockSideOverhang, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockValleyPitch, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockEndPitch, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockSidePitch, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockRoofWidth, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockLeftRidgeGray, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockRightRidgeGray, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBoxLockValleyOverhang, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
            Me.TableLayoutPanel1.ColumnCount = 2
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
            Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(743, 570)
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
            'ComboBoxGridType
            '
            Me.ComboBoxGridType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.ComboBoxGridType.FormattingEnabled = True
            Me.ComboBoxGridType.Location = New System.Drawing.Point(52, 12)
            Me.ComboBoxGridType.Name = "ComboBoxGridType"
            Me.ComboBoxGridType.Size = New System.Drawing.Size(295, 21)
            Me.ComboBoxGridType.Sorted = True
            Me.ComboBoxGridType.TabIndex = 1
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(12, 15)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(34, 13)
            Me.Label1.TabIndex = 2
            Me.Label1.Text = "Type:"
            '
            'RadioButtonTop
            '
            Me.RadioButtonTop.AutoSize = True
            Me.RadioButtonTop.Location = New System.Drawing.Point(552, 7)
            Me.RadioButtonTop.Name = "RadioButtonTop"
            Me.RadioButtonTop.Size = New System.Drawing.Size(40, 17)
            Me.RadioButtonTop.TabIndex = 3
            Me.RadioButtonTop.TabStop = True
            Me.RadioButtonTop.Text = "top"
            Me.RadioButtonTop.UseVisualStyleBackColor = True
            Me.RadioButtonTop.Visible = False
            '
            'RadioButtonBottom
            '
            Me.RadioButtonBottom.AutoSize = True
            Me.RadioButtonBottom.Location = New System.Drawing.Point(602, 7)
            Me.RadioButtonBottom.Name = "RadioButtonBottom"
            Me.RadioButtonBottom.Size = New System.Drawing.Size(57, 17)
            Me.RadioButtonBottom.TabIndex = 4
            Me.RadioButtonBottom.TabStop = True
            Me.RadioButtonBottom.Text = "bottom"
            Me.RadioButtonBottom.UseVisualStyleBackColor = True
            Me.RadioButtonBottom.Visible = False
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(454, 9)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(92, 13)
            Me.Label2.TabIndex = 5
            Me.Label2.Text = "3D grid alignment:"
            Me.Label2.Visible = False
            '
            'Label3
            '
            Me.Label3.AutoSize = True
            Me.Label3.Location = New System.Drawing.Point(280, 360)
            Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(47, 13)
            Me.Label3.TabIndex = 8
            Me.Label3.Text = "Setback"
            '
            'TextBoxSetBack
            '
            Me.TextBoxSetBack.Location = New System.Drawing.Point(340, 357)
            Me.TextBoxSetBack.Name = "TextBoxSetBack"
            Me.TextBoxSetBack.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxSetBack.TabIndex = 12
            Me.TextBoxSetBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'TextBoxSpacing
            '
            Me.TextBoxSpacing.Location = New System.Drawing.Point(340, 383)
            Me.TextBoxSpacing.Name = "TextBoxSpacing"
            Me.TextBoxSpacing.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxSpacing.TabIndex = 13
            Me.TextBoxSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label4
            '
            Me.Label4.AutoSize = True
            Me.Label4.Location = New System.Drawing.Point(254, 386)
            Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New System.Drawing.Size(73, 13)
            Me.Label4.TabIndex = 14
            Me.Label4.Text = "Truss spacing"
            '
            'Label6
            '
            Me.Label6.AutoSize = True
            Me.Label6.Location = New System.Drawing.Point(663, 9)
            Me.Label6.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Me.Label6.Name = "Label6"
            Me.Label6.Size = New System.Drawing.Size(95, 13)
            Me.Label6.TabIndex = 18
            Me.Label6.Text = "face of truss chord"
            Me.Label6.Visible = False
            '
            'LabelTrussB
            '
            Me.LabelTrussB.AutoSize = True
            Me.LabelTrussB.Location = New System.Drawing.Point(246, 308)
            Me.LabelTrussB.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelTrussB.Name = "LabelTrussB"
            Me.LabelTrussB.Size = New System.Drawing.Size(81, 13)
            Me.LabelTrussB.TabIndex = 20
            Me.LabelTrussB.Text = "Truss thickness"
            '
            'TextBoxTrussB
            '
            Me.TextBoxTrussB.Location = New System.Drawing.Point(340, 305)
            Me.TextBoxTrussB.Name = "TextBoxTrussB"
            Me.TextBoxTrussB.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxTrussB.TabIndex = 10
            Me.TextBoxTrussB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'LabelSideOverhang
            '
            Me.LabelSideOverhang.Location = New System.Drawing.Point(24, 386)
            Me.LabelSideOverhang.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelSideOverhang.Name = "LabelSideOverhang"
            Me.LabelSideOverhang.Size = New System.Drawing.Size(80, 13)
            Me.LabelSideOverhang.TabIndex = 22
            Me.LabelSideOverhang.Text = "Side overhang"
            Me.LabelSideOverhang.TextAlign = System.Drawing.ContentAlignment.TopRight
            '
            'TextBoxSideOverhang
            '
            Me.TextBoxSideOverhang.Location = New System.Drawing.Point(117, 383)
            Me.TextBoxSideOverhang.Name = "TextBoxSideOverhang"
            Me.TextBoxSideOverhang.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxSideOverhang.TabIndex = 5
            Me.TextBoxSideOverhang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'LabelSidePitch
            '
            Me.LabelSidePitch.Location = New System.Drawing.Point(24, 334)
            Me.LabelSidePitch.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelSidePitch.Name = "LabelSidePitch"
            Me.LabelSidePitch.Size = New System.Drawing.Size(80, 13)
            Me.LabelSidePitch.TabIndex = 24
            Me.LabelSidePitch.Text = "Side pitch"
            Me.LabelSidePitch.TextAlign = System.Drawing.ContentAlignment.TopRight
            '
            'TextBoxSidePitch
            '
            Me.TextBoxSidePitch.Location = New System.Drawing.Point(117, 331)
            Me.TextBoxSidePitch.Name = "TextBoxSidePitch"
            Me.TextBoxSidePitch.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxSidePitch.TabIndex = 3
            Me.TextBoxSidePitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label7
            '
            Me.Label7.AutoSize = True
            Me.Label7.Location = New System.Drawing.Point(46, 308)
            Me.Label7.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label7.Name = "Label7"
            Me.Label7.Size = New System.Drawing.Size(58, 13)
            Me.Label7.TabIndex = 26
            Me.Label7.Text = "Roof width"
            '
            'TextBoxRoofWidth
            '
            Me.TextBoxRoofWidth.Location = New System.Drawing.Point(117, 305)
            Me.TextBoxRoofWidth.Name = "TextBoxRoofWidth"
            Me.TextBoxRoofWidth.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxRoofWidth.TabIndex = 2
            Me.TextBoxRoofWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'PictureBoxGirder
            '
            Me.PictureBoxGirder.Image = CType(resources.GetObject("PictureBoxGirder.Image"),System.Drawing.Image)
            Me.PictureBoxGirder.Location = New System.Drawing.Point(3, 3)
            Me.PictureBoxGirder.Name = "PictureBoxGirder"
            Me.PictureBoxGirder.Size = New System.Drawing.Size(180, 160)
            Me.PictureBoxGirder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxGirder.TabIndex = 27
            Me.PictureBoxGirder.TabStop = False
            '
            'PictureBoxRafter
            '
            Me.PictureBoxRafter.Image = CType(resources.GetObject("PictureBoxRafter.Image"),System.Drawing.Image)
            Me.PictureBoxRafter.Location = New System.Drawing.Point(3, 3)
            Me.PictureBoxRafter.Name = "PictureBoxRafter"
            Me.PictureBoxRafter.Size = New System.Drawing.Size(180, 160)
            Me.PictureBoxRafter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxRafter.TabIndex = 28
            Me.PictureBoxRafter.TabStop = False
            '
            'ButtonHipConfiguration
            '
            Me.ButtonHipConfiguration.Location = New System.Drawing.Point(730, 210)
            Me.ButtonHipConfiguration.Name = "ButtonHipConfiguration"
            Me.ButtonHipConfiguration.Size = New System.Drawing.Size(125, 23)
            Me.ButtonHipConfiguration.TabIndex = 25
            Me.ButtonHipConfiguration.Text = "Jack configuration..."
            Me.ButtonHipConfiguration.UseVisualStyleBackColor = True
            '
            'ButtonJackExpert
            '
            Me.ButtonJackExpert.Location = New System.Drawing.Point(730, 262)
            Me.ButtonJackExpert.Name = "ButtonJackExpert"
            Me.ButtonJackExpert.Size = New System.Drawing.Size(125, 23)
            Me.ButtonJackExpert.TabIndex = 27
            Me.ButtonJackExpert.Text = "Jack expert..."
            Me.ButtonJackExpert.UseVisualStyleBackColor = True
            '
            'CheckBoxJackTruss
            '
            Me.CheckBoxJackTruss.AutoSize = True
            Me.CheckBoxJackTruss.Enabled = False
            Me.CheckBoxJackTruss.Location = New System.Drawing.Point(730, 239)
            Me.CheckBoxJackTruss.Name = "CheckBoxJackTruss"
            Me.CheckBoxJackTruss.Size = New System.Drawing.Size(85, 17)
            Me.CheckBoxJackTruss.TabIndex = 26
            Me.CheckBoxJackTruss.Text = "Jack trusses"
            Me.CheckBoxJackTruss.UseVisualStyleBackColor = True
            '
            'TextBoxTrussGirderPly
            '
            Me.TextBoxTrussGirderPly.Location = New System.Drawing.Point(375, 409)
            Me.TextBoxTrussGirderPly.Name = "TextBoxTrussGirderPly"
            Me.TextBoxTrussGirderPly.Size = New System.Drawing.Size(20, 20)
            Me.TextBoxTrussGirderPly.TabIndex = 14
            Me.TextBoxTrussGirderPly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label9
            '
            Me.Label9.AutoSize = True
            Me.Label9.Location = New System.Drawing.Point(291, 412)
            Me.Label9.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label9.Name = "Label9"
            Me.Label9.Size = New System.Drawing.Size(71, 13)
            Me.Label9.TabIndex = 33
            Me.Label9.Text = "First girder ply"
            '
            'LabelOffset
            '
            Me.LabelOffset.AutoSize = True
            Me.LabelOffset.Location = New System.Drawing.Point(20, 464)
            Me.LabelOffset.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelOffset.Name = "LabelOffset"
            Me.LabelOffset.Size = New System.Drawing.Size(84, 13)
            Me.LabelOffset.TabIndex = 36
            Me.LabelOffset.Text = "Offset from base"
            '
            'TextBoxOffset
            '
            Me.TextBoxOffset.Location = New System.Drawing.Point(117, 461)
            Me.TextBoxOffset.Name = "TextBoxOffset"
            Me.TextBoxOffset.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxOffset.TabIndex = 7
            Me.TextBoxOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label11
            '
            Me.Label11.AutoSize = True
            Me.Label11.Location = New System.Drawing.Point(16, 490)
            Me.Label11.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label11.Name = "Label11"
            Me.Label11.Size = New System.Drawing.Size(88, 13)
            Me.Label11.TabIndex = 38
            Me.Label11.Text = "Truss heel height"
            '
            'TextBoxHeelHeight
            '
            Me.TextBoxHeelHeight.Location = New System.Drawing.Point(117, 487)
            Me.TextBoxHeelHeight.Name = "TextBoxHeelHeight"
            Me.TextBoxHeelHeight.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxHeelHeight.TabIndex = 8
            Me.TextBoxHeelHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'ButtonUpdateFromRoof
            '
            Me.ButtonUpdateFromRoof.Image = My.Resources.Resources.lock_small_brighter
            Me.ButtonUpdateFromRoof.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.ButtonUpdateFromRoof.Location = New System.Drawing.Point(49, 538)
            Me.ButtonUpdateFromRoof.Name = "ButtonUpdateFromRoof"
            Me.ButtonUpdateFromRoof.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
            Me.ButtonUpdateFromRoof.Size = New System.Drawing.Size(135, 23)
            Me.ButtonUpdateFromRoof.TabIndex = 9
            Me.ButtonUpdateFromRoof.Text = "Update from roof"
            Me.ButtonUpdateFromRoof.UseVisualStyleBackColor = True
            '
            'Label12
            '
            Me.Label12.AutoSize = True
            Me.Label12.Location = New System.Drawing.Point(239, 334)
            Me.Label12.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label12.Name = "Label12"
            Me.Label12.Size = New System.Drawing.Size(86, 13)
            Me.Label12.TabIndex = 43
            Me.Label12.Text = "Top chord depth"
            '
            'TextBoxTrussH
            '
            Me.TextBoxTrussH.Location = New System.Drawing.Point(340, 331)
            Me.TextBoxTrussH.Name = "TextBoxTrussH"
            Me.TextBoxTrussH.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxTrussH.TabIndex = 11
            Me.TextBoxTrussH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Panel2
            '
            Me.Panel2.Controls.Add(Me.PictureBoxRafter)
            Me.Panel2.Controls.Add(Me.PictureBoxGirder)
            Me.Panel2.Location = New System.Drawing.Point(700, 39)
            Me.Panel2.Name = "Panel2"
            Me.Panel2.Size = New System.Drawing.Size(186, 166)
            Me.Panel2.TabIndex = 44
            '
            'PanelTypeImages
            '
            Me.PanelTypeImages.BackColor = System.Drawing.Color.White
            Me.PanelTypeImages.Controls.Add(Me.PictureBoxTypeImage)
            Me.PanelTypeImages.Controls.Add(Me.Label8)
            Me.PanelTypeImages.Location = New System.Drawing.Point(12, 39)
            Me.PanelTypeImages.Name = "PanelTypeImages"
            Me.PanelTypeImages.Padding = New System.Windows.Forms.Padding(10)
            Me.PanelTypeImages.Size = New System.Drawing.Size(670, 260)
            Me.PanelTypeImages.TabIndex = 59
            '
            'PictureBoxTypeImage
            '
            Me.PictureBoxTypeImage.Image = My.Resources.Resources.TST_California_BE_HR_JR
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
            'Label13
            '
            Me.Label13.AutoSize = True
            Me.Label13.Location = New System.Drawing.Point(703, 518)
            Me.Label13.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label13.Name = "Label13"
            Me.Label13.Size = New System.Drawing.Size(97, 13)
            Me.Label13.TabIndex = 61
            Me.Label13.Text = "Sheeting thickness"
            '
            'TextBoxSheetingThickness
            '
            Me.TextBoxSheetingThickness.Location = New System.Drawing.Point(813, 515)
            Me.TextBoxSheetingThickness.Name = "TextBoxSheetingThickness"
            Me.TextBoxSheetingThickness.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxSheetingThickness.TabIndex = 24
            Me.TextBoxSheetingThickness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'CheckBoxValleyPlacementTopDown
            '
            Me.CheckBoxValleyPlacementTopDown.AutoSize = True
            Me.CheckBoxValleyPlacementTopDown.Location = New System.Drawing.Point(705, 437)
            Me.CheckBoxValleyPlacementTopDown.Name = "CheckBoxValleyPlacementTopDown"
            Me.CheckBoxValleyPlacementTopDown.Size = New System.Drawing.Size(163, 17)
            Me.CheckBoxValleyPlacementTopDown.TabIndex = 21
            Me.CheckBoxValleyPlacementTopDown.Text = "Valley placement - Top down"
            Me.CheckBoxValleyPlacementTopDown.UseVisualStyleBackColor = True
            '
            'CheckBoxBottomChordOfValley
            '
            Me.CheckBoxBottomChordOfValley.AutoSize = True
            Me.CheckBoxBottomChordOfValley.Location = New System.Drawing.Point(705, 487)
            Me.CheckBoxBottomChordOfValley.Name = "CheckBoxBottomChordOfValley"
            Me.CheckBoxBottomChordOfValley.Size = New System.Drawing.Size(150, 17)
            Me.CheckBoxBottomChordOfValley.TabIndex = 23
            Me.CheckBoxBottomChordOfValley.Text = "Cut bottom chord of Valley"
            Me.CheckBoxBottomChordOfValley.UseVisualStyleBackColor = True
            '
            'TextBoxTrussSecondGirderPly
            '
            Me.TextBoxTrussSecondGirderPly.Location = New System.Drawing.Point(375, 435)
            Me.TextBoxTrussSecondGirderPly.Name = "TextBoxTrussSecondGirderPly"
            Me.TextBoxTrussSecondGirderPly.Size = New System.Drawing.Size(20, 20)
            Me.TextBoxTrussSecondGirderPly.TabIndex = 15
            Me.TextBoxTrussSecondGirderPly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'CheckBoxMainRoof
            '
            Me.CheckBoxMainRoof.AutoSize = True
            Me.CheckBoxMainRoof.Location = New System.Drawing.Point(705, 385)
            Me.CheckBoxMainRoof.Name = "CheckBoxMainRoof"
            Me.CheckBoxMainRoof.Size = New System.Drawing.Size(166, 17)
            Me.CheckBoxMainRoof.TabIndex = 20
            Me.CheckBoxMainRoof.Text = "Valley trusses will not be used"
            Me.CheckBoxMainRoof.UseVisualStyleBackColor = True
            '
            'CheckBoxSetBackAutoSearchRight
            '
            Me.CheckBoxSetBackAutoSearchRight.AutoSize = True
            Me.CheckBoxSetBackAutoSearchRight.Location = New System.Drawing.Point(705, 333)
            Me.CheckBoxSetBackAutoSearchRight.Name = "CheckBoxSetBackAutoSearchRight"
            Me.CheckBoxSetBackAutoSearchRight.Size = New System.Drawing.Size(145, 17)
            Me.CheckBoxSetBackAutoSearchRight.TabIndex = 17
            Me.CheckBoxSetBackAutoSearchRight.Text = "Setback autosearch right"
            Me.CheckBoxSetBackAutoSearchRight.UseVisualStyleBackColor = True
            '
            'CheckBoxSetBackAutoSearchLeft
            '
            Me.CheckBoxSetBackAutoSearchLeft.AutoSize = True
            Me.CheckBoxSetBackAutoSearchLeft.Location = New System.Drawing.Point(705, 307)
            Me.CheckBoxSetBackAutoSearchLeft.Name = "CheckBoxSetBackAutoSearchLeft"
            Me.CheckBoxSetBackAutoSearchLeft.Size = New System.Drawing.Size(139, 17)
            Me.CheckBoxSetBackAutoSearchLeft.TabIndex = 16
            Me.CheckBoxSetBackAutoSearchLeft.Text = "Setback autosearch left"
            Me.CheckBoxSetBackAutoSearchLeft.UseVisualStyleBackColor = True
            '
            'TextBoxActualSetBack
            '
            Me.TextBoxActualSetBack.Location = New System.Drawing.Point(813, 357)
            Me.TextBoxActualSetBack.Name = "TextBoxActualSetBack"
            Me.TextBoxActualSetBack.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxActualSetBack.TabIndex = 18
            Me.TextBoxActualSetBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label14
            '
            Me.Label14.AutoSize = True
            Me.Label14.Location = New System.Drawing.Point(722, 360)
            Me.Label14.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label14.Name = "Label14"
            Me.Label14.Size = New System.Drawing.Size(78, 13)
            Me.Label14.TabIndex = 73
            Me.Label14.Text = "Actual setback"
            '
            'LabelEndPitch
            '
            Me.LabelEndPitch.Location = New System.Drawing.Point(24, 360)
            Me.LabelEndPitch.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelEndPitch.Name = "LabelEndPitch"
            Me.LabelEndPitch.Size = New System.Drawing.Size(80, 13)
            Me.LabelEndPitch.TabIndex = 76
            Me.LabelEndPitch.Text = "End pitch"
            Me.LabelEndPitch.TextAlign = System.Drawing.ContentAlignment.TopRight
            '
            'TextBoxEndPitch
            '
            Me.TextBoxEndPitch.Location = New System.Drawing.Point(117, 357)
            Me.TextBoxEndPitch.Name = "TextBoxEndPitch"
            Me.TextBoxEndPitch.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxEndPitch.TabIndex = 4
            Me.TextBoxEndPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'LabelEndOverhang
            '
            Me.LabelEndOverhang.Location = New System.Drawing.Point(24, 412)
            Me.LabelEndOverhang.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelEndOverhang.Name = "LabelEndOverhang"
            Me.LabelEndOverhang.Size = New System.Drawing.Size(80, 13)
            Me.LabelEndOverhang.TabIndex = 78
            Me.LabelEndOverhang.Text = "End overhang"
            Me.LabelEndOverhang.TextAlign = System.Drawing.ContentAlignment.TopRight
            '
            'TextBoxEndOverhang
            '
            Me.TextBoxEndOverhang.Location = New System.Drawing.Point(117, 409)
            Me.TextBoxEndOverhang.Name = "TextBoxEndOverhang"
            Me.TextBoxEndOverhang.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxEndOverhang.TabIndex = 6
            Me.TextBoxEndOverhang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'CheckBoxValleyHalfSpacing
            '
            Me.CheckBoxValleyHalfSpacing.AutoSize = True
            Me.CheckBoxValleyHalfSpacing.Location = New System.Drawing.Point(705, 463)
            Me.CheckBoxValleyHalfSpacing.Name = "CheckBoxValleyHalfSpacing"
            Me.CheckBoxValleyHalfSpacing.Size = New System.Drawing.Size(114, 17)
            Me.CheckBoxValleyHalfSpacing.TabIndex = 22
            Me.CheckBoxValleyHalfSpacing.Text = "Valley half spacing"
            Me.CheckBoxValleyHalfSpacing.UseVisualStyleBackColor = True
            '
            'Label17
            '
            Me.Label17.AutoSize = True
            Me.Label17.Location = New System.Drawing.Point(483, 308)
            Me.Label17.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label17.Name = "Label17"
            Me.Label17.Size = New System.Drawing.Size(65, 13)
            Me.Label17.TabIndex = 80
            Me.Label17.Text = "Left roof line"
            '
            'TextBoxLeftLineLength
            '
            Me.TextBoxLeftLineLength.Location = New System.Drawing.Point(561, 305)
            Me.TextBoxLeftLineLength.Name = "TextBoxLeftLineLength"
            Me.TextBoxLeftLineLength.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxLeftLineLength.TabIndex = 79
            Me.TextBoxLeftLineLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label18
            '
            Me.Label18.AutoSize = True
            Me.Label18.Location = New System.Drawing.Point(476, 334)
            Me.Label18.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label18.Name = "Label18"
            Me.Label18.Size = New System.Drawing.Size(72, 13)
            Me.Label18.TabIndex = 82
            Me.Label18.Text = "Right roof line"
            '
            'TextBoxRightLineLength
            '
            Me.TextBoxRightLineLength.Location = New System.Drawing.Point(561, 331)
            Me.TextBoxRightLineLength.Name = "TextBoxRightLineLength"
            Me.TextBoxRightLineLength.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxRightLineLength.TabIndex = 81
            Me.TextBoxRightLineLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'TextBoxLeftRidge
            '
            Me.TextBoxLeftRidge.Location = New System.Drawing.Point(561, 383)
            Me.TextBoxLeftRidge.Name = "TextBoxLeftRidge"
            Me.TextBoxLeftRidge.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxLeftRidge.TabIndex = 83
            Me.TextBoxLeftRidge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'TextBoxRightRidge
            '
            Me.TextBoxRightRidge.Location = New System.Drawing.Point(561, 409)
            Me.TextBoxRightRidge.Name = "TextBoxRightRidge"
            Me.TextBoxRightRidge.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxRightRidge.TabIndex = 85
            Me.TextBoxRightRidge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label21
            '
            Me.Label21.AutoSize = True
            Me.Label21.Location = New System.Drawing.Point(739, 412)
            Me.Label21.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.Label21.Name = "Label21"
            Me.Label21.Size = New System.Drawing.Size(61, 13)
            Me.Label21.TabIndex = 88
            Me.Label21.Text = "Valley pitch"
            '
            'TextBoxValleyPitch
            '
            Me.TextBoxValleyPitch.Location = New System.Drawing.Point(813, 409)
            Me.TextBoxValleyPitch.Name = "TextBoxValleyPitch"
            Me.TextBoxValleyPitch.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxValleyPitch.TabIndex = 87
            Me.TextBoxValleyPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'Label22
            '
            Me.Label22.AutoSize = True
            Me.Label22.Location = New System.Drawing.Point(466, 360)
            Me.Label22.Margin = New System.Windows.Forms.Padding(3, 0, 10, 3)
            Me.Label22.Name = "Label22"
            Me.Label22.Size = New System.Drawing.Size(160, 13)
            Me.Label22.TabIndex = 101
            Me.Label22.Text = "Position of ""L"" return roof ridges:"
            '
            'PictureBoxLockRightRidge
            '
            Me.PictureBoxLockRightRidge.Image = CType(resources.GetObject("PictureBoxLockRightRidge.Image"),System.Drawing.Image)
            Me.PictureBoxLockRightRidge.Location = New System.Drawing.Point(619, 414)
            Me.PictureBoxLockRightRidge.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockRightRidge.Name = "PictureBoxLockRightRidge"
            Me.PictureBoxLockRightRidge.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockRightRidge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockRightRidge.TabIndex = 100
            Me.PictureBoxLockRightRidge.TabStop = False
            '
            'PictureBoxLockLeftRidge
            '
            Me.PictureBoxLockLeftRidge.Image = CType(resources.GetObject("PictureBoxLockLeftRidge.Image"),System.Drawing.Image)
            Me.PictureBoxLockLeftRidge.Location = New System.Drawing.Point(619, 388)
            Me.PictureBoxLockLeftRidge.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockLeftRidge.Name = "PictureBoxLockLeftRidge"
            Me.PictureBoxLockLeftRidge.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockLeftRidge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockLeftRidge.TabIndex = 99
            Me.PictureBoxLockLeftRidge.TabStop = False
            '
            'PictureBoxLockRightLineLength
            '
            Me.PictureBoxLockRightLineLength.Image = CType(resources.GetObject("PictureBoxLockRightLineLength.Image"),System.Drawing.Image)
            Me.PictureBoxLockRightLineLength.Location = New System.Drawing.Point(619, 336)
            Me.PictureBoxLockRightLineLength.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockRightLineLength.Name = "PictureBoxLockRightLineLength"
            Me.PictureBoxLockRightLineLength.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockRightLineLength.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockRightLineLength.TabIndex = 98
            Me.PictureBoxLockRightLineLength.TabStop = False
            '
            'PictureBoxLockLeftLineLength
            '
            Me.PictureBoxLockLeftLineLength.Image = CType(resources.GetObject("PictureBoxLockLeftLineLength.Image"),System.Drawing.Image)
            Me.PictureBoxLockLeftLineLength.Location = New System.Drawing.Point(619, 310)
            Me.PictureBoxLockLeftLineLength.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockLeftLineLength.Name = "PictureBoxLockLeftLineLength"
            Me.PictureBoxLockLeftLineLength.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockLeftLineLength.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockLeftLineLength.TabIndex = 97
            Me.PictureBoxLockLeftLineLength.TabStop = False
            '
            'PictureBoxLockHeelHeight
            '
            Me.PictureBoxLockHeelHeight.Image = CType(resources.GetObject("PictureBoxLockHeelHeight.Image"),System.Drawing.Image)
            Me.PictureBoxLockHeelHeight.Location = New System.Drawing.Point(175, 492)
            Me.PictureBoxLockHeelHeight.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockHeelHeight.Name = "PictureBoxLockHeelHeight"
            Me.PictureBoxLockHeelHeight.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockHeelHeight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockHeelHeight.TabIndex = 96
            Me.PictureBoxLockHeelHeight.TabStop = False
            '
            'PictureBoxLockOffset
            '
            Me.PictureBoxLockOffset.Image = CType(resources.GetObject("PictureBoxLockOffset.Image"),System.Drawing.Image)
            Me.PictureBoxLockOffset.Location = New System.Drawing.Point(175, 466)
            Me.PictureBoxLockOffset.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockOffset.Name = "PictureBoxLockOffset"
            Me.PictureBoxLockOffset.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockOffset.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockOffset.TabIndex = 95
            Me.PictureBoxLockOffset.TabStop = False
            '
            'PictureBoxLockEndOverhang
            '
            Me.PictureBoxLockEndOverhang.Image = CType(resources.GetObject("PictureBoxLockEndOverhang.Image"),System.Drawing.Image)
            Me.PictureBoxLockEndOverhang.Location = New System.Drawing.Point(175, 414)
            Me.PictureBoxLockEndOverhang.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockEndOverhang.Name = "PictureBoxLockEndOverhang"
            Me.PictureBoxLockEndOverhang.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockEndOverhang.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockEndOverhang.TabIndex = 94
            Me.PictureBoxLockEndOverhang.TabStop = False
            '
            'PictureBoxLockSideOverhang
            '
            Me.PictureBoxLockSideOverhang.Image = CType(resources.GetObject("PictureBoxLockSideOverhang.Image"),System.Drawing.Image)
            Me.PictureBoxLockSideOverhang.Location = New System.Drawing.Point(175, 388)
            Me.PictureBoxLockSideOverhang.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockSideOverhang.Name = "PictureBoxLockSideOverhang"
            Me.PictureBoxLockSideOverhang.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockSideOverhang.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockSideOverhang.TabIndex = 93
            Me.PictureBoxLockSideOverhang.TabStop = False
            '
            'PictureBoxLockValleyPitch
            '
            Me.PictureBoxLockValleyPitch.Image = CType(resources.GetObject("PictureBoxLockValleyPitch.Image"),System.Drawing.Image)
            Me.PictureBoxLockValleyPitch.Location = New System.Drawing.Point(871, 416)
            Me.PictureBoxLockValleyPitch.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockValleyPitch.Name = "PictureBoxLockValleyPitch"
            Me.PictureBoxLockValleyPitch.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockValleyPitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockValleyPitch.TabIndex = 92
            Me.PictureBoxLockValleyPitch.TabStop = False
            '
            'PictureBoxLockEndPitch
            '
            Me.PictureBoxLockEndPitch.Image = CType(resources.GetObject("PictureBoxLockEndPitch.Image"),System.Drawing.Image)
            Me.PictureBoxLockEndPitch.Location = New System.Drawing.Point(175, 362)
            Me.PictureBoxLockEndPitch.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockEndPitch.Name = "PictureBoxLockEndPitch"
            Me.PictureBoxLockEndPitch.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockEndPitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockEndPitch.TabIndex = 91
            Me.PictureBoxLockEndPitch.TabStop = False
            '
            'PictureBoxLockSidePitch
            '
            Me.PictureBoxLockSidePitch.Image = CType(resources.GetObject("PictureBoxLockSidePitch.Image"),System.Drawing.Image)
            Me.PictureBoxLockSidePitch.Location = New System.Drawing.Point(175, 336)
            Me.PictureBoxLockSidePitch.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockSidePitch.Name = "PictureBoxLockSidePitch"
            Me.PictureBoxLockSidePitch.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockSidePitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockSidePitch.TabIndex = 90
            Me.PictureBoxLockSidePitch.TabStop = False
            '
            'PictureBoxLockRoofWidth
            '
            Me.PictureBoxLockRoofWidth.Image = CType(resources.GetObject("PictureBoxLockRoofWidth.Image"),System.Drawing.Image)
            Me.PictureBoxLockRoofWidth.Location = New System.Drawing.Point(175, 310)
            Me.PictureBoxLockRoofWidth.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockRoofWidth.Name = "PictureBoxLockRoofWidth"
            Me.PictureBoxLockRoofWidth.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockRoofWidth.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockRoofWidth.TabIndex = 89
            Me.PictureBoxLockRoofWidth.TabStop = False
            '
            'CheckBoxFormLeftRidge
            '
            Me.CheckBoxFormLeftRidge.AutoSize = True
            Me.CheckBoxFormLeftRidge.Location = New System.Drawing.Point(452, 385)
            Me.CheckBoxFormLeftRidge.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
            Me.CheckBoxFormLeftRidge.Name = "CheckBoxFormLeftRidge"
            Me.CheckBoxFormLeftRidge.Size = New System.Drawing.Size(92, 17)
            Me.CheckBoxFormLeftRidge.TabIndex = 102
            Me.CheckBoxFormLeftRidge.Text = "Form left ridge"
            Me.CheckBoxFormLeftRidge.UseVisualStyleBackColor = True
            '
            'CheckBoxFormRightRidge
            '
            Me.CheckBoxFormRightRidge.AutoSize = True
            Me.CheckBoxFormRightRidge.Location = New System.Drawing.Point(452, 411)
            Me.CheckBoxFormRightRidge.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
            Me.CheckBoxFormRightRidge.Name = "CheckBoxFormRightRidge"
            Me.CheckBoxFormRightRidge.Size = New System.Drawing.Size(98, 17)
            Me.CheckBoxFormRightRidge.TabIndex = 103
            Me.CheckBoxFormRightRidge.Text = "Form right ridge"
            Me.CheckBoxFormRightRidge.UseVisualStyleBackColor = True
            '
            'PictureBoxLockLeftRidgeGray
            '
            Me.PictureBoxLockLeftRidgeGray.Image = CType(resources.GetObject("PictureBoxLockLeftRidgeGray.Image"),System.Drawing.Image)
            Me.PictureBoxLockLeftRidgeGray.Location = New System.Drawing.Point(619, 388)
            Me.PictureBoxLockLeftRidgeGray.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockLeftRidgeGray.Name = "PictureBoxLockLeftRidgeGray"
            Me.PictureBoxLockLeftRidgeGray.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockLeftRidgeGray.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockLeftRidgeGray.TabIndex = 104
            Me.PictureBoxLockLeftRidgeGray.TabStop = False
            '
            'PictureBoxLockRightRidgeGray
            '
            Me.PictureBoxLockRightRidgeGray.Image = CType(resources.GetObject("PictureBoxLockRightRidgeGray.Image"),System.Drawing.Image)
            Me.PictureBoxLockRightRidgeGray.Location = New System.Drawing.Point(619, 414)
            Me.PictureBoxLockRightRidgeGray.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockRightRidgeGray.Name = "PictureBoxLockRightRidgeGray"
            Me.PictureBoxLockRightRidgeGray.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockRightRidgeGray.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockRightRidgeGray.TabIndex = 105
            Me.PictureBoxLockRightRidgeGray.TabStop = False
            '
            'CheckBoxSecondGirder
            '
            Me.CheckBoxSecondGirder.AutoSize = True
            Me.CheckBoxSecondGirder.Location = New System.Drawing.Point(256, 437)
            Me.CheckBoxSecondGirder.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
            Me.CheckBoxSecondGirder.Name = "CheckBoxSecondGirder"
            Me.CheckBoxSecondGirder.Size = New System.Drawing.Size(108, 17)
            Me.CheckBoxSecondGirder.TabIndex = 106
            Me.CheckBoxSecondGirder.Text = "Second girder ply"
            Me.CheckBoxSecondGirder.UseVisualStyleBackColor = True
            '
            'CheckBoxRoofTopFaces
            '
            Me.CheckBoxRoofTopFaces.AutoSize = True
            Me.CheckBoxRoofTopFaces.Location = New System.Drawing.Point(27, 513)
            Me.CheckBoxRoofTopFaces.Name = "CheckBoxRoofTopFaces"
            Me.CheckBoxRoofTopFaces.Size = New System.Drawing.Size(162, 17)
            Me.CheckBoxRoofTopFaces.TabIndex = 107
            Me.CheckBoxRoofTopFaces.Text = "Attach truss to roof top faces"
            Me.CheckBoxRoofTopFaces.UseVisualStyleBackColor = True
            '
            'LabelHeelHeightError
            '
            Me.LabelHeelHeightError.AutoSize = True
            Me.LabelHeelHeightError.ForeColor = System.Drawing.Color.Red
            Me.LabelHeelHeightError.Location = New System.Drawing.Point(190, 490)
            Me.LabelHeelHeightError.Name = "LabelHeelHeightError"
            Me.LabelHeelHeightError.Size = New System.Drawing.Size(486, 13)
            Me.LabelHeelHeightError.TabIndex = 108
            Me.LabelHeelHeightError.Text = "Roof Parameter - ""Base Offset From Level"" must be at least twice higher than Dept (d,h) of Top Chord"
            Me.LabelHeelHeightError.Visible = False
            '
            'LabelNotByWallsCorrectOverhang
            '
            Me.LabelNotByWallsCorrectOverhang.AutoSize = True
            Me.LabelNotByWallsCorrectOverhang.ForeColor = System.Drawing.Color.Red
            Me.LabelNotByWallsCorrectOverhang.Location = New System.Drawing.Point(16, 578)
            Me.LabelNotByWallsCorrectOverhang.Name = "LabelNotByWallsCorrectOverhang"
            Me.LabelNotByWallsCorrectOverhang.Size = New System.Drawing.Size(360, 13)
            Me.LabelNotByWallsCorrectOverhang.TabIndex = 108
            Me.LabelNotByWallsCorrectOverhang.Text = "Roof is not created by pick walls. Please correct manually Overhang value."
            Me.LabelNotByWallsCorrectOverhang.Visible = False
            '
            'LabelValleyOverhang
            '
            Me.LabelValleyOverhang.Location = New System.Drawing.Point(13, 438)
            Me.LabelValleyOverhang.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
            Me.LabelValleyOverhang.Name = "LabelValleyOverhang"
            Me.LabelValleyOverhang.Size = New System.Drawing.Size(91, 16)
            Me.LabelValleyOverhang.TabIndex = 78
            Me.LabelValleyOverhang.Text = "Valley overhang"
            Me.LabelValleyOverhang.TextAlign = System.Drawing.ContentAlignment.TopRight
            '
            'TextBoxValleyOverhang
            '
            Me.TextBoxValleyOverhang.Location = New System.Drawing.Point(117, 435)
            Me.TextBoxValleyOverhang.Name = "TextBoxValleyOverhang"
            Me.TextBoxValleyOverhang.Size = New System.Drawing.Size(55, 20)
            Me.TextBoxValleyOverhang.TabIndex = 6
            Me.TextBoxValleyOverhang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'PictureBoxLockValleyOverhang
            '
            Me.PictureBoxLockValleyOverhang.Image = CType(resources.GetObject("PictureBoxLockValleyOverhang.Image"),System.Drawing.Image)
            Me.PictureBoxLockValleyOverhang.Location = New System.Drawing.Point(175, 440)
            Me.PictureBoxLockValleyOverhang.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.PictureBoxLockValleyOverhang.Name = "PictureBoxLockValleyOverhang"
            Me.PictureBoxLockValleyOverhang.Size = New System.Drawing.Size(9, 11)
            Me.PictureBoxLockValleyOverhang.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBoxLockValleyOverhang.TabIndex = 94
            Me.PictureBoxLockValleyOverhang.TabStop = False
            '
            'DialogConfigGrid
            '
            Me.AcceptButton = Me.OK_Button
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(901, 611)
            Me.Controls.Add(Me.LabelNotByWallsCorrectOverhang)
            Me.Controls.Add(Me.LabelHeelHeightError)
            Me.Controls.Add(Me.CheckBoxRoofTopFaces)
            Me.Controls.Add(Me.CheckBoxSecondGirder)
            Me.Controls.Add(Me.PictureBoxLockRightRidgeGray)
            Me.Controls.Add(Me.PictureBoxLockLeftRidgeGray)
            Me.Controls.Add(Me.CheckBoxFormRightRidge)
            Me.Controls.Add(Me.CheckBoxFormLeftRidge)
            Me.Controls.Add(Me.Label22)
            Me.Controls.Add(Me.PictureBoxLockRightRidge)
            Me.Controls.Add(Me.CheckBoxValleyHalfSpacing)
            Me.Controls.Add(Me.PictureBoxLockLeftRidge)
            Me.Controls.Add(Me.TextBoxActualSetBack)
            Me.Controls.Add(Me.PictureBoxLockRightLineLength)
            Me.Controls.Add(Me.Label14)
            Me.Controls.Add(Me.PictureBoxLockLeftLineLength)
            Me.Controls.Add(Me.CheckBoxSetBackAutoSearchLeft)
            Me.Controls.Add(Me.PictureBoxLockHeelHeight)
            Me.Controls.Add(Me.CheckBoxSetBackAutoSearchRight)
            Me.Controls.Add(Me.PictureBoxLockOffset)
            Me.Controls.Add(Me.CheckBoxMainRoof)
            Me.Controls.Add(Me.PictureBoxLockValleyOverhang)
            Me.Controls.Add(Me.PictureBoxLockEndOverhang)
            Me.Controls.Add(Me.TextBoxTrussSecondGirderPly)
            Me.Controls.Add(Me.PictureBoxLockSideOverhang)
            Me.Controls.Add(Me.PictureBoxLockValleyPitch)
            Me.Controls.Add(Me.CheckBoxBottomChordOfValley)
            Me.Controls.Add(Me.PictureBoxLockEndPitch)
            Me.Controls.Add(Me.CheckBoxValleyPlacementTopDown)
            Me.Controls.Add(Me.PictureBoxLockSidePitch)
            Me.Controls.Add(Me.Label13)
            Me.Controls.Add(Me.PictureBoxLockRoofWidth)
            Me.Controls.Add(Me.TextBoxSheetingThickness)
            Me.Controls.Add(Me.LabelValleyOverhang)
            Me.Controls.Add(Me.LabelEndOverhang)
            Me.Controls.Add(Me.PanelTypeImages)
            Me.Controls.Add(Me.TextBoxRightRidge)
            Me.Controls.Add(Me.Panel2)
            Me.Controls.Add(Me.Label21)
            Me.Controls.Add(Me.Label12)
            Me.Controls.Add(Me.TextBoxLeftRidge)
            Me.Controls.Add(Me.TextBoxTrussH)
            Me.Controls.Add(Me.TextBoxValleyOverhang)
            Me.Controls.Add(Me.TextBoxEndOverhang)
            Me.Controls.Add(Me.TextBoxTrussGirderPly)
            Me.Controls.Add(Me.Label18)
            Me.Controls.Add(Me.Label9)
            Me.Controls.Add(Me.TextBoxValleyPitch)
            Me.Controls.Add(Me.CheckBoxJackTruss)
            Me.Controls.Add(Me.TextBoxRightLineLength)
            Me.Controls.Add(Me.ButtonJackExpert)
            Me.Controls.Add(Me.LabelEndPitch)
            Me.Controls.Add(Me.ButtonHipConfiguration)
            Me.Controls.Add(Me.Label17)
            Me.Controls.Add(Me.LabelTrussB)
            Me.Controls.Add(Me.TextBoxEndPitch)
            Me.Controls.Add(Me.TextBoxTrussB)
            Me.Controls.Add(Me.TextBoxLeftLineLength)
            Me.Controls.Add(Me.Label6)
            Me.Controls.Add(Me.ButtonUpdateFromRoof)
            Me.Controls.Add(Me.Label4)
            Me.Controls.Add(Me.Label11)
            Me.Controls.Add(Me.TextBoxSpacing)
            Me.Controls.Add(Me.TextBoxHeelHeight)
            Me.Controls.Add(Me.TextBoxSetBack)
            Me.Controls.Add(Me.LabelOffset)
            Me.Controls.Add(Me.Label3)
            Me.Controls.Add(Me.TextBoxOffset)
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.Label7)
            Me.Controls.Add(Me.TextBoxRoofWidth)
            Me.Controls.Add(Me.RadioButtonBottom)
            Me.Controls.Add(Me.LabelSidePitch)
            Me.Controls.Add(Me.RadioButtonTop)
            Me.Controls.Add(Me.TextBoxSidePitch)
            Me.Controls.Add(Me.Label1)
            Me.Controls.Add(Me.LabelSideOverhang)
            Me.Controls.Add(Me.ComboBoxGridType)
            Me.Controls.Add(Me.TextBoxSideOverhang)
            Me.Controls.Add(Me.TableLayoutPanel1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.Location = New System.Drawing.Point(25, 25)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "DialogConfigGrid"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            Me.Text = "3D Truss System Grid: Configuration"
            Me.TableLayoutPanel1.ResumeLayout(false)
            CType(Me.PictureBoxGirder, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxRafter, System.ComponentModel.ISupportInitialize).EndInit
            Me.Panel2.ResumeLayout(false)
            Me.Panel2.PerformLayout
            Me.PanelTypeImages.ResumeLayout(false)
            Me.PanelTypeImages.PerformLayout
            CType(Me.PictureBoxTypeImage, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockRightRidge, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockLeftRidge, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockRightLineLength, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockLeftLineLength, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockHeelHeight, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockOffset, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockEndOverhang, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockSideOverhang, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockValleyPitch, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockEndPitch, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockSidePitch, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockRoofWidth, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockLeftRidgeGray, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockRightRidgeGray, System.ComponentModel.ISupportInitialize).EndInit
            CType(Me.PictureBoxLockValleyOverhang, System.ComponentModel.ISupportInitialize).EndInit
            Me.ResumeLayout(false)
            Me.PerformLayout

End Sub

        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents OK_Button As System.Windows.Forms.Button
        Friend WithEvents Cancel_Button As System.Windows.Forms.Button
        Friend WithEvents ComboBoxGridType As System.Windows.Forms.ComboBox
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents RadioButtonTop As System.Windows.Forms.RadioButton
        Friend WithEvents RadioButtonBottom As System.Windows.Forms.RadioButton
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label3 As Label
        Friend WithEvents TextBoxSetBack As TextBox
        Friend WithEvents TextBoxSpacing As TextBox
        Friend WithEvents Label4 As Label
        Friend WithEvents Label6 As Label
        Friend WithEvents LabelTrussB As Label
        Friend WithEvents TextBoxTrussB As TextBox
        Friend WithEvents LabelSideOverhang As Label
        Friend WithEvents TextBoxSideOverhang As TextBox
        Friend WithEvents LabelSidePitch As Label
        Friend WithEvents TextBoxSidePitch As TextBox
        Friend WithEvents Label7 As Label
        Friend WithEvents TextBoxRoofWidth As TextBox
        Friend WithEvents PictureBoxGirder As PictureBox
        Friend WithEvents PictureBoxRafter As PictureBox
        Friend WithEvents ButtonHipConfiguration As Button
        Friend WithEvents ButtonJackExpert As Button
        Friend WithEvents CheckBoxJackTruss As CheckBox
        Friend WithEvents TextBoxTrussGirderPly As TextBox
        Friend WithEvents Label9 As Label
        Friend WithEvents LabelOffset As Label
        Friend WithEvents TextBoxOffset As TextBox
        Friend WithEvents Label11 As Label
        Friend WithEvents TextBoxHeelHeight As TextBox
        Friend WithEvents ButtonUpdateFromRoof As Button
        Friend WithEvents Label12 As Label
        Friend WithEvents TextBoxTrussH As TextBox
        Friend WithEvents Panel2 As Panel
        Friend WithEvents PanelTypeImages As Panel
        Friend WithEvents PictureBoxTypeImage As PictureBox
        Friend WithEvents Label8 As Label
        Friend WithEvents Label13 As Label
        Friend WithEvents TextBoxSheetingThickness As TextBox
        Friend WithEvents CheckBoxValleyPlacementTopDown As CheckBox
        Friend WithEvents CheckBoxBottomChordOfValley As CheckBox
        Friend WithEvents TextBoxTrussSecondGirderPly As TextBox
        Friend WithEvents CheckBoxMainRoof As CheckBox
        Friend WithEvents CheckBoxSetBackAutoSearchRight As CheckBox
        Friend WithEvents CheckBoxSetBackAutoSearchLeft As CheckBox
        Friend WithEvents TextBoxActualSetBack As TextBox
        Friend WithEvents Label14 As Label
        Friend WithEvents LabelEndPitch As Label
        Friend WithEvents TextBoxEndPitch As TextBox
        Friend WithEvents LabelEndOverhang As Label
        Friend WithEvents TextBoxEndOverhang As TextBox
        Friend WithEvents CheckBoxValleyHalfSpacing As CheckBox
        Friend WithEvents Label17 As Label
        Friend WithEvents TextBoxLeftLineLength As TextBox
        Friend WithEvents Label18 As Label
        Friend WithEvents TextBoxRightLineLength As TextBox
        Friend WithEvents TextBoxLeftRidge As TextBox
        Friend WithEvents TextBoxRightRidge As TextBox
        Friend WithEvents Label21 As Label
        Friend WithEvents TextBoxValleyPitch As TextBox
        Friend WithEvents PictureBoxLockRoofWidth As PictureBox
        Friend WithEvents PictureBoxLockLeftLineLength As PictureBox
        Friend WithEvents PictureBoxLockHeelHeight As PictureBox
        Friend WithEvents PictureBoxLockOffset As PictureBox
        Friend WithEvents PictureBoxLockEndOverhang As PictureBox
        Friend WithEvents PictureBoxLockSideOverhang As PictureBox
        Friend WithEvents PictureBoxLockValleyPitch As PictureBox
        Friend WithEvents PictureBoxLockEndPitch As PictureBox
        Friend WithEvents PictureBoxLockSidePitch As PictureBox
        Friend WithEvents PictureBoxLockRightRidge As PictureBox
        Friend WithEvents PictureBoxLockLeftRidge As PictureBox
        Friend WithEvents PictureBoxLockRightLineLength As PictureBox
        Friend WithEvents Label22 As Label
        Friend WithEvents CheckBoxFormLeftRidge As CheckBox
        Friend WithEvents CheckBoxFormRightRidge As CheckBox
        Friend WithEvents PictureBoxLockLeftRidgeGray As PictureBox
        Friend WithEvents PictureBoxLockRightRidgeGray As PictureBox
        Friend WithEvents CheckBoxSecondGirder As CheckBox
        Friend WithEvents CheckBoxRoofTopFaces As CheckBox
        Friend WithEvents LabelHeelHeightError As Label
        Friend WithEvents LabelNotByWallsCorrectOverhang As Label
        Friend WithEvents LabelValleyOverhang As Label
        Friend WithEvents TextBoxValleyOverhang As TextBox
        Friend WithEvents PictureBoxLockValleyOverhang As PictureBox
    End Class
