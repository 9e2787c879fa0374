<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogTrussDatabaseManager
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
        ButtonOK = New Button()
        GroupBox2 = New GroupBox()
        ButtonCreateMissingTypes = New Button()
        ListViewTypes = New ListView()
        ColumnMain = New ColumnHeader()
        ButtonDelete = New Button()
        ButtonCreate = New Button()
        RadioButtonGroupJack = New RadioButton()
        RadioButtonGroupCommon = New RadioButton()
        RadioButtonGroupHipEnd = New RadioButton()
        RadioButtonGroupGable = New RadioButton()
        RadioButtonGroupHipGirder = New RadioButton()
        RadioButtonGroupValley = New RadioButton()
        TextBoxTrussB = New TextBox()
        Label3 = New Label()
        RadioButtonGroupAll = New RadioButton()
        GroupBox1 = New GroupBox()
        cbBottomChords = New ComboBox()
        cbDiagonalWebs = New ComboBox()
        cbVerticalWebs = New ComboBox()
        cbTopChords = New ComboBox()
        GroupBoxTypeImage = New GroupBox()
        PictureBoxTrussType = New PictureBox()
        TextBoxTypeComments = New TextBox()
        TextBoxTypeName = New TextBox()
        Label12 = New Label()
        Label6 = New Label()
        ButtonCreateCancel = New Button()
        ButtonCreateOK = New Button()
        TextBoxBottomChordH = New TextBox()
        Label5 = New Label()
        TextBoxDiagonalWebH = New TextBox()
        Label4 = New Label()
        TextBoxVerticalWebH = New TextBox()
        Label2 = New Label()
        TextBoxBottomChordB = New TextBox()
        TextBoxDiagonalWebB = New TextBox()
        TextBoxVerticalWebB = New TextBox()
        TextBoxBottomChordAngle = New TextBox()
        TextBoxDiagonalWebAngle = New TextBox()
        TextBoxVerticalWebAngle = New TextBox()
        TextBoxTopChordAngle = New TextBox()
        TextBoxTopChordB = New TextBox()
        TextBoxTopChordH = New TextBox()
        Label1 = New Label()
        Label10 = New Label()
        Label9 = New Label()
        Label7 = New Label()
        Label11 = New Label()
        Label16 = New Label()
        Label15 = New Label()
        Label14 = New Label()
        Label13 = New Label()
        Label8 = New Label()
        Panel1 = New Panel()
        RadioButtonGroupMonoPitch = New RadioButton()
        RadioButtonGroupHipFrame = New RadioButton()
        TableLayoutPanel1 = New TableLayoutPanel()
        RadioButtonGroupSpecialMultitype = New RadioButton()
        RadioButtonGroupScissors = New RadioButton()
        RadioButtonTypeRoof = New RadioButton()
        RadioButtonTypeFloor = New RadioButton()
        TableLayoutPanel2 = New TableLayoutPanel()
        TableLayoutPanel3 = New TableLayoutPanel()
        GroupBox3 = New GroupBox()
        TableLayoutPanel4 = New TableLayoutPanel()
        TableLayoutPanel5 = New TableLayoutPanel()
        TableLayoutPanel6 = New TableLayoutPanel()
        RadioButtonGroupCantileverFrame = New RadioButton()
        GroupBox2.SuspendLayout()
        GroupBox1.SuspendLayout()
        GroupBoxTypeImage.SuspendLayout()
        CType(PictureBoxTrussType, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        GroupBox3.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        SuspendLayout()
        ' 
        ' ButtonOK
        ' 
        ButtonOK.Anchor = AnchorStyles.None
        ButtonOK.DialogResult = DialogResult.Cancel
        ButtonOK.Location = New Point(3, 3)
        ButtonOK.Name = "ButtonOK"
        ButtonOK.Size = New Size(67, 23)
        ButtonOK.TabIndex = 0
        ButtonOK.Text = "OK"
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox2.AutoSize = True
        GroupBox2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBox2.Controls.Add(ButtonCreateMissingTypes)
        GroupBox2.Controls.Add(ListViewTypes)
        GroupBox2.Controls.Add(ButtonDelete)
        GroupBox2.Controls.Add(ButtonCreate)
        GroupBox2.Location = New Point(3, 3)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(412, 314)
        GroupBox2.TabIndex = 11
        GroupBox2.TabStop = False
        GroupBox2.Text = "Types"
        ' 
        ' ButtonCreateMissingTypes
        ' 
        ButtonCreateMissingTypes.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(186))
        ButtonCreateMissingTypes.Location = New Point(208, 272)
        ButtonCreateMissingTypes.Name = "ButtonCreateMissingTypes"
        ButtonCreateMissingTypes.Size = New Size(126, 23)
        ButtonCreateMissingTypes.TabIndex = 13
        ButtonCreateMissingTypes.Text = "Create missing types"
        ButtonCreateMissingTypes.UseVisualStyleBackColor = True
        ' 
        ' ListViewTypes
        ' 
        ListViewTypes.Columns.AddRange(New ColumnHeader() {ColumnMain})
        ListViewTypes.FullRowSelect = True
        ListViewTypes.HeaderStyle = ColumnHeaderStyle.None
        ListViewTypes.HideSelection = False
        ListViewTypes.Location = New Point(6, 19)
        ListViewTypes.Name = "ListViewTypes"
        ListViewTypes.Size = New Size(400, 237)
        ListViewTypes.Sorting = SortOrder.Ascending
        ListViewTypes.TabIndex = 10
        ListViewTypes.UseCompatibleStateImageBehavior = False
        ListViewTypes.View = View.Details
        ' 
        ' ColumnMain
        ' 
        ColumnMain.Width = 296
        ' 
        ' ButtonDelete
        ' 
        ButtonDelete.Location = New Point(6, 272)
        ButtonDelete.Name = "ButtonDelete"
        ButtonDelete.Size = New Size(84, 23)
        ButtonDelete.TabIndex = 12
        ButtonDelete.Text = "Delete type"
        ButtonDelete.UseVisualStyleBackColor = True
        ' 
        ' ButtonCreate
        ' 
        ButtonCreate.Location = New Point(96, 272)
        ButtonCreate.Name = "ButtonCreate"
        ButtonCreate.Size = New Size(106, 23)
        ButtonCreate.TabIndex = 11
        ButtonCreate.Text = "Create new type"
        ButtonCreate.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupJack
        ' 
        RadioButtonGroupJack.Appearance = Appearance.Button
        RadioButtonGroupJack.AutoSize = True
        RadioButtonGroupJack.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupJack.Location = New Point(566, 3)
        RadioButtonGroupJack.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupJack.MaximumSize = New Size(0, 21)
        RadioButtonGroupJack.Name = "RadioButtonGroupJack"
        RadioButtonGroupJack.Size = New Size(44, 21)
        RadioButtonGroupJack.TabIndex = 4
        RadioButtonGroupJack.Text = "Jack"
        RadioButtonGroupJack.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupCommon
        ' 
        RadioButtonGroupCommon.Appearance = Appearance.Button
        RadioButtonGroupCommon.AutoSize = True
        RadioButtonGroupCommon.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupCommon.Location = New Point(91, 3)
        RadioButtonGroupCommon.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupCommon.MaximumSize = New Size(0, 21)
        RadioButtonGroupCommon.Name = "RadioButtonGroupCommon"
        RadioButtonGroupCommon.Size = New Size(64, 21)
        RadioButtonGroupCommon.TabIndex = 2
        RadioButtonGroupCommon.Text = "Common"
        RadioButtonGroupCommon.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupHipEnd
        ' 
        RadioButtonGroupHipEnd.Appearance = Appearance.Button
        RadioButtonGroupHipEnd.AutoSize = True
        RadioButtonGroupHipEnd.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupHipEnd.Location = New Point(502, 3)
        RadioButtonGroupHipEnd.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupHipEnd.MaximumSize = New Size(0, 21)
        RadioButtonGroupHipEnd.Name = "RadioButtonGroupHipEnd"
        RadioButtonGroupHipEnd.Size = New Size(61, 21)
        RadioButtonGroupHipEnd.TabIndex = 3
        RadioButtonGroupHipEnd.Text = "Hip end"
        RadioButtonGroupHipEnd.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupGable
        ' 
        RadioButtonGroupGable.Appearance = Appearance.Button
        RadioButtonGroupGable.AutoSize = True
        RadioButtonGroupGable.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupGable.Location = New Point(225, 3)
        RadioButtonGroupGable.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupGable.MaximumSize = New Size(0, 21)
        RadioButtonGroupGable.Name = "RadioButtonGroupGable"
        RadioButtonGroupGable.Size = New Size(75, 21)
        RadioButtonGroupGable.TabIndex = 8
        RadioButtonGroupGable.Text = "Gable end"
        RadioButtonGroupGable.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupHipGirder
        ' 
        RadioButtonGroupHipGirder.Appearance = Appearance.Button
        RadioButtonGroupHipGirder.AutoSize = True
        RadioButtonGroupHipGirder.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupHipGirder.Location = New Point(613, 3)
        RadioButtonGroupHipGirder.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupHipGirder.MaximumSize = New Size(0, 21)
        RadioButtonGroupHipGirder.Name = "RadioButtonGroupHipGirder"
        RadioButtonGroupHipGirder.Size = New Size(90, 21)
        RadioButtonGroupHipGirder.TabIndex = 6
        RadioButtonGroupHipGirder.Text = "Corner girder"
        RadioButtonGroupHipGirder.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupValley
        ' 
        RadioButtonGroupValley.Appearance = Appearance.Button
        RadioButtonGroupValley.AutoSize = True
        RadioButtonGroupValley.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupValley.Location = New Point(706, 3)
        RadioButtonGroupValley.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupValley.MaximumSize = New Size(0, 21)
        RadioButtonGroupValley.Name = "RadioButtonGroupValley"
        RadioButtonGroupValley.Size = New Size(51, 21)
        RadioButtonGroupValley.TabIndex = 7
        RadioButtonGroupValley.Text = "Valley"
        RadioButtonGroupValley.UseVisualStyleBackColor = True
        ' 
        ' TextBoxTrussB
        ' 
        TextBoxTrussB.Enabled = False
        TextBoxTrussB.Location = New Point(121, 132)
        TextBoxTrussB.Name = "TextBoxTrussB"
        TextBoxTrussB.Size = New Size(45, 20)
        TextBoxTrussB.TabIndex = 15
        TextBoxTrussB.Text = "100.00"
        TextBoxTrussB.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(27, 135)
        Label3.Margin = New Padding(3, 0, 10, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(81, 13)
        Label3.TabIndex = 40
        Label3.Text = "Truss thickness"
        ' 
        ' RadioButtonGroupAll
        ' 
        RadioButtonGroupAll.Appearance = Appearance.Button
        RadioButtonGroupAll.AutoSize = True
        RadioButtonGroupAll.Checked = True
        RadioButtonGroupAll.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupAll.Location = New Point(3, 3)
        RadioButtonGroupAll.Margin = New Padding(3, 3, 5, 3)
        RadioButtonGroupAll.MaximumSize = New Size(0, 21)
        RadioButtonGroupAll.Name = "RadioButtonGroupAll"
        RadioButtonGroupAll.Size = New Size(75, 21)
        RadioButtonGroupAll.TabIndex = 1
        RadioButtonGroupAll.TabStop = True
        RadioButtonGroupAll.Text = "All trusses"
        RadioButtonGroupAll.UseVisualStyleBackColor = True
        RadioButtonGroupAll.Visible = False
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox1.AutoSize = True
        GroupBox1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBox1.Controls.Add(cbBottomChords)
        GroupBox1.Controls.Add(cbDiagonalWebs)
        GroupBox1.Controls.Add(cbVerticalWebs)
        GroupBox1.Controls.Add(cbTopChords)
        GroupBox1.Controls.Add(GroupBoxTypeImage)
        GroupBox1.Controls.Add(TextBoxTypeComments)
        GroupBox1.Controls.Add(TextBoxTypeName)
        GroupBox1.Controls.Add(Label12)
        GroupBox1.Controls.Add(Label6)
        GroupBox1.Controls.Add(ButtonCreateCancel)
        GroupBox1.Controls.Add(ButtonCreateOK)
        GroupBox1.Controls.Add(TextBoxBottomChordH)
        GroupBox1.Controls.Add(Label5)
        GroupBox1.Controls.Add(TextBoxDiagonalWebH)
        GroupBox1.Controls.Add(Label4)
        GroupBox1.Controls.Add(TextBoxVerticalWebH)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(TextBoxBottomChordB)
        GroupBox1.Controls.Add(TextBoxDiagonalWebB)
        GroupBox1.Controls.Add(TextBoxVerticalWebB)
        GroupBox1.Controls.Add(TextBoxBottomChordAngle)
        GroupBox1.Controls.Add(TextBoxDiagonalWebAngle)
        GroupBox1.Controls.Add(TextBoxVerticalWebAngle)
        GroupBox1.Controls.Add(TextBoxTopChordAngle)
        GroupBox1.Controls.Add(TextBoxTopChordB)
        GroupBox1.Controls.Add(TextBoxTopChordH)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(TextBoxTrussB)
        GroupBox1.Controls.Add(Label10)
        GroupBox1.Controls.Add(Label9)
        GroupBox1.Controls.Add(Label7)
        GroupBox1.Controls.Add(Label11)
        GroupBox1.Controls.Add(Label16)
        GroupBox1.Controls.Add(Label15)
        GroupBox1.Controls.Add(Label14)
        GroupBox1.Controls.Add(Label13)
        GroupBox1.Controls.Add(Label8)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Location = New Point(421, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(552, 314)
        GroupBox1.TabIndex = 42
        GroupBox1.TabStop = False
        GroupBox1.Text = "Type configuration"
        ' 
        ' cbBottomChords
        ' 
        cbBottomChords.DropDownStyle = ComboBoxStyle.DropDownList
        cbBottomChords.FormattingEnabled = True
        cbBottomChords.Location = New Point(333, 235)
        cbBottomChords.Name = "cbBottomChords"
        cbBottomChords.Size = New Size(213, 21)
        cbBottomChords.Sorted = True
        cbBottomChords.TabIndex = 53
        ' 
        ' cbDiagonalWebs
        ' 
        cbDiagonalWebs.DropDownStyle = ComboBoxStyle.DropDownList
        cbDiagonalWebs.FormattingEnabled = True
        cbDiagonalWebs.Location = New Point(333, 209)
        cbDiagonalWebs.Name = "cbDiagonalWebs"
        cbDiagonalWebs.Size = New Size(213, 21)
        cbDiagonalWebs.Sorted = True
        cbDiagonalWebs.TabIndex = 53
        ' 
        ' cbVerticalWebs
        ' 
        cbVerticalWebs.DropDownStyle = ComboBoxStyle.DropDownList
        cbVerticalWebs.FormattingEnabled = True
        cbVerticalWebs.Location = New Point(333, 183)
        cbVerticalWebs.Name = "cbVerticalWebs"
        cbVerticalWebs.Size = New Size(213, 21)
        cbVerticalWebs.Sorted = True
        cbVerticalWebs.TabIndex = 53
        ' 
        ' cbTopChords
        ' 
        cbTopChords.DropDownStyle = ComboBoxStyle.DropDownList
        cbTopChords.FormattingEnabled = True
        cbTopChords.Location = New Point(333, 157)
        cbTopChords.Name = "cbTopChords"
        cbTopChords.Size = New Size(213, 21)
        cbTopChords.Sorted = True
        cbTopChords.TabIndex = 53
        ' 
        ' GroupBoxTypeImage
        ' 
        GroupBoxTypeImage.Controls.Add(PictureBoxTrussType)
        GroupBoxTypeImage.Location = New Point(416, 19)
        GroupBoxTypeImage.Name = "GroupBoxTypeImage"
        GroupBoxTypeImage.Size = New Size(130, 130)
        GroupBoxTypeImage.TabIndex = 52
        GroupBoxTypeImage.TabStop = False
        GroupBoxTypeImage.Text = "Preview image"
        ' 
        ' PictureBoxTrussType
        ' 
        PictureBoxTrussType.Dock = DockStyle.Fill
        PictureBoxTrussType.InitialImage = Nothing
        PictureBoxTrussType.Location = New Point(3, 16)
        PictureBoxTrussType.Margin = New Padding(0)
        PictureBoxTrussType.Name = "PictureBoxTrussType"
        PictureBoxTrussType.Size = New Size(124, 111)
        PictureBoxTrussType.SizeMode = PictureBoxSizeMode.Zoom
        PictureBoxTrussType.TabIndex = 0
        PictureBoxTrussType.TabStop = False
        ' 
        ' TextBoxTypeComments
        ' 
        TextBoxTypeComments.Enabled = False
        TextBoxTypeComments.Location = New Point(91, 54)
        TextBoxTypeComments.Name = "TextBoxTypeComments"
        TextBoxTypeComments.Size = New Size(319, 20)
        TextBoxTypeComments.TabIndex = 14
        ' 
        ' TextBoxTypeName
        ' 
        TextBoxTypeName.Location = New Point(91, 28)
        TextBoxTypeName.Name = "TextBoxTypeName"
        TextBoxTypeName.Size = New Size(319, 20)
        TextBoxTypeName.TabIndex = 14
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Location = New Point(6, 57)
        Label12.Margin = New Padding(3, 0, 10, 0)
        Label12.Name = "Label12"
        Label12.Size = New Size(85, 13)
        Label12.TabIndex = 51
        Label12.Text = "Type comments:"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(6, 31)
        Label6.Margin = New Padding(3, 0, 10, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(63, 13)
        Label6.TabIndex = 51
        Label6.Text = "Type name:"
        ' 
        ' ButtonCreateCancel
        ' 
        ButtonCreateCancel.Location = New Point(121, 272)
        ButtonCreateCancel.Name = "ButtonCreateCancel"
        ButtonCreateCancel.Size = New Size(70, 23)
        ButtonCreateCancel.TabIndex = 21
        ButtonCreateCancel.Text = "Cancel"
        ButtonCreateCancel.UseVisualStyleBackColor = True
        ' 
        ' ButtonCreateOK
        ' 
        ButtonCreateOK.Location = New Point(45, 272)
        ButtonCreateOK.Name = "ButtonCreateOK"
        ButtonCreateOK.Size = New Size(70, 23)
        ButtonCreateOK.TabIndex = 20
        ButtonCreateOK.Text = "Create"
        ButtonCreateOK.UseVisualStyleBackColor = True
        ' 
        ' TextBoxBottomChordH
        ' 
        TextBoxBottomChordH.Location = New Point(121, 236)
        TextBoxBottomChordH.Name = "TextBoxBottomChordH"
        TextBoxBottomChordH.Size = New Size(45, 20)
        TextBoxBottomChordH.TabIndex = 19
        TextBoxBottomChordH.Text = "100.00"
        TextBoxBottomChordH.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(24, 239)
        Label5.Margin = New Padding(3, 0, 10, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(87, 13)
        Label5.TabIndex = 48
        Label5.Text = "Bottom chords: h"
        ' 
        ' TextBoxDiagonalWebH
        ' 
        TextBoxDiagonalWebH.Location = New Point(121, 210)
        TextBoxDiagonalWebH.Name = "TextBoxDiagonalWebH"
        TextBoxDiagonalWebH.Size = New Size(45, 20)
        TextBoxDiagonalWebH.TabIndex = 18
        TextBoxDiagonalWebH.Text = "100.00"
        TextBoxDiagonalWebH.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(22, 213)
        Label4.Margin = New Padding(3, 0, 10, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(89, 13)
        Label4.TabIndex = 46
        Label4.Text = "Diagonal webs: h"
        ' 
        ' TextBoxVerticalWebH
        ' 
        TextBoxVerticalWebH.Location = New Point(121, 184)
        TextBoxVerticalWebH.Name = "TextBoxVerticalWebH"
        TextBoxVerticalWebH.Size = New Size(45, 20)
        TextBoxVerticalWebH.TabIndex = 17
        TextBoxVerticalWebH.Text = "100.00"
        TextBoxVerticalWebH.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(29, 187)
        Label2.Margin = New Padding(3, 0, 10, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(82, 13)
        Label2.TabIndex = 44
        Label2.Text = "Vertical webs: h"
        ' 
        ' TextBoxBottomChordB
        ' 
        TextBoxBottomChordB.Location = New Point(192, 236)
        TextBoxBottomChordB.Name = "TextBoxBottomChordB"
        TextBoxBottomChordB.Size = New Size(45, 20)
        TextBoxBottomChordB.TabIndex = 16
        TextBoxBottomChordB.Text = "100.00"
        TextBoxBottomChordB.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxDiagonalWebB
        ' 
        TextBoxDiagonalWebB.Location = New Point(192, 210)
        TextBoxDiagonalWebB.Name = "TextBoxDiagonalWebB"
        TextBoxDiagonalWebB.Size = New Size(45, 20)
        TextBoxDiagonalWebB.TabIndex = 16
        TextBoxDiagonalWebB.Text = "100.00"
        TextBoxDiagonalWebB.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxVerticalWebB
        ' 
        TextBoxVerticalWebB.Location = New Point(192, 184)
        TextBoxVerticalWebB.Name = "TextBoxVerticalWebB"
        TextBoxVerticalWebB.Size = New Size(45, 20)
        TextBoxVerticalWebB.TabIndex = 16
        TextBoxVerticalWebB.Text = "100.00"
        TextBoxVerticalWebB.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxBottomChordAngle
        ' 
        TextBoxBottomChordAngle.Enabled = False
        TextBoxBottomChordAngle.Location = New Point(282, 232)
        TextBoxBottomChordAngle.Name = "TextBoxBottomChordAngle"
        TextBoxBottomChordAngle.Size = New Size(45, 20)
        TextBoxBottomChordAngle.TabIndex = 16
        TextBoxBottomChordAngle.Text = "0"
        TextBoxBottomChordAngle.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxDiagonalWebAngle
        ' 
        TextBoxDiagonalWebAngle.Enabled = False
        TextBoxDiagonalWebAngle.Location = New Point(282, 206)
        TextBoxDiagonalWebAngle.Name = "TextBoxDiagonalWebAngle"
        TextBoxDiagonalWebAngle.Size = New Size(45, 20)
        TextBoxDiagonalWebAngle.TabIndex = 16
        TextBoxDiagonalWebAngle.Text = "0"
        TextBoxDiagonalWebAngle.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxVerticalWebAngle
        ' 
        TextBoxVerticalWebAngle.Enabled = False
        TextBoxVerticalWebAngle.Location = New Point(282, 180)
        TextBoxVerticalWebAngle.Name = "TextBoxVerticalWebAngle"
        TextBoxVerticalWebAngle.Size = New Size(45, 20)
        TextBoxVerticalWebAngle.TabIndex = 16
        TextBoxVerticalWebAngle.Text = "0"
        TextBoxVerticalWebAngle.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxTopChordAngle
        ' 
        TextBoxTopChordAngle.Enabled = False
        TextBoxTopChordAngle.Location = New Point(282, 158)
        TextBoxTopChordAngle.Name = "TextBoxTopChordAngle"
        TextBoxTopChordAngle.Size = New Size(45, 20)
        TextBoxTopChordAngle.TabIndex = 16
        TextBoxTopChordAngle.Text = "0"
        TextBoxTopChordAngle.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxTopChordB
        ' 
        TextBoxTopChordB.Location = New Point(192, 158)
        TextBoxTopChordB.Name = "TextBoxTopChordB"
        TextBoxTopChordB.Size = New Size(45, 20)
        TextBoxTopChordB.TabIndex = 16
        TextBoxTopChordB.Text = "100.00"
        TextBoxTopChordB.TextAlign = HorizontalAlignment.Right
        ' 
        ' TextBoxTopChordH
        ' 
        TextBoxTopChordH.Location = New Point(121, 158)
        TextBoxTopChordH.Name = "TextBoxTopChordH"
        TextBoxTopChordH.Size = New Size(45, 20)
        TextBoxTopChordH.TabIndex = 16
        TextBoxTopChordH.Text = "100.00"
        TextBoxTopChordH.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(38, 161)
        Label1.Margin = New Padding(3, 0, 10, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(73, 13)
        Label1.TabIndex = 42
        Label1.Text = "Top chords: h"
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Location = New Point(172, 239)
        Label10.Margin = New Padding(3, 0, 10, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(13, 13)
        Label10.TabIndex = 40
        Label10.Text = "b"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Location = New Point(172, 213)
        Label9.Margin = New Padding(3, 0, 10, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(13, 13)
        Label9.TabIndex = 40
        Label9.Text = "b"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(172, 187)
        Label7.Margin = New Padding(3, 0, 10, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(13, 13)
        Label7.TabIndex = 40
        Label7.Text = "b"
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Location = New Point(172, 135)
        Label11.Margin = New Padding(3, 0, 10, 0)
        Label11.Name = "Label11"
        Label11.Size = New Size(74, 13)
        Label11.TabIndex = 40
        Label11.Text = "= Top chord b"
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Location = New Point(243, 239)
        Label16.Margin = New Padding(3, 0, 10, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(34, 13)
        Label16.TabIndex = 40
        Label16.Text = "Angle"
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Location = New Point(243, 213)
        Label15.Margin = New Padding(3, 0, 10, 0)
        Label15.Name = "Label15"
        Label15.Size = New Size(34, 13)
        Label15.TabIndex = 40
        Label15.Text = "Angle"
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.Location = New Point(243, 187)
        Label14.Margin = New Padding(3, 0, 10, 0)
        Label14.Name = "Label14"
        Label14.Size = New Size(34, 13)
        Label14.TabIndex = 40
        Label14.Text = "Angle"
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.Location = New Point(243, 161)
        Label13.Margin = New Padding(3, 0, 10, 0)
        Label13.Name = "Label13"
        Label13.Size = New Size(34, 13)
        Label13.TabIndex = 40
        Label13.Text = "Angle"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(172, 161)
        Label8.Margin = New Padding(3, 0, 10, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(13, 13)
        Label8.TabIndex = 40
        Label8.Text = "b"
        ' 
        ' Panel1
        ' 
        Panel1.AutoSize = True
        Panel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel1.Location = New Point(12, 12)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(0, 0)
        Panel1.TabIndex = 43
        ' 
        ' RadioButtonGroupMonoPitch
        ' 
        RadioButtonGroupMonoPitch.Appearance = Appearance.Button
        RadioButtonGroupMonoPitch.AutoSize = True
        RadioButtonGroupMonoPitch.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupMonoPitch.Location = New Point(303, 3)
        RadioButtonGroupMonoPitch.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupMonoPitch.MaximumSize = New Size(0, 21)
        RadioButtonGroupMonoPitch.Name = "RadioButtonGroupMonoPitch"
        RadioButtonGroupMonoPitch.Size = New Size(80, 21)
        RadioButtonGroupMonoPitch.TabIndex = 5
        RadioButtonGroupMonoPitch.Text = "Mono pitch"
        RadioButtonGroupMonoPitch.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupHipFrame
        ' 
        RadioButtonGroupHipFrame.Appearance = Appearance.Button
        RadioButtonGroupHipFrame.AutoSize = True
        RadioButtonGroupHipFrame.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupHipFrame.Location = New Point(760, 3)
        RadioButtonGroupHipFrame.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupHipFrame.MaximumSize = New Size(0, 21)
        RadioButtonGroupHipFrame.Name = "RadioButtonGroupHipFrame"
        RadioButtonGroupHipFrame.Size = New Size(71, 21)
        RadioButtonGroupHipFrame.TabIndex = 9
        RadioButtonGroupHipFrame.Text = "Hip frame"
        RadioButtonGroupHipFrame.UseVisualStyleBackColor = True
        RadioButtonGroupHipFrame.Visible = False
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 13
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 5F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(RadioButtonGroupSpecialMultitype, 6, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupAll, 0, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupMonoPitch, 5, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupHipFrame, 11, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupValley, 10, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupCommon, 2, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupHipGirder, 9, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupJack, 8, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupHipEnd, 7, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupScissors, 3, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupGable, 4, 0)
        TableLayoutPanel1.Controls.Add(RadioButtonGroupCantileverFrame, 12, 0)
        TableLayoutPanel1.Location = New Point(3, 3)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Size = New Size(908, 27)
        TableLayoutPanel1.TabIndex = 44
        ' 
        ' RadioButtonGroupSpecialMultitype
        ' 
        RadioButtonGroupSpecialMultitype.Appearance = Appearance.Button
        RadioButtonGroupSpecialMultitype.AutoSize = True
        RadioButtonGroupSpecialMultitype.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupSpecialMultitype.Location = New Point(386, 3)
        RadioButtonGroupSpecialMultitype.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupSpecialMultitype.MaximumSize = New Size(0, 21)
        RadioButtonGroupSpecialMultitype.Name = "RadioButtonGroupSpecialMultitype"
        RadioButtonGroupSpecialMultitype.Size = New Size(113, 21)
        RadioButtonGroupSpecialMultitype.TabIndex = 52
        RadioButtonGroupSpecialMultitype.Text = "Special multitype"
        RadioButtonGroupSpecialMultitype.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonGroupScissors
        ' 
        RadioButtonGroupScissors.Appearance = Appearance.Button
        RadioButtonGroupScissors.AutoSize = True
        RadioButtonGroupScissors.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupScissors.Location = New Point(158, 3)
        RadioButtonGroupScissors.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupScissors.MaximumSize = New Size(0, 21)
        RadioButtonGroupScissors.Name = "RadioButtonGroupScissors"
        RadioButtonGroupScissors.Size = New Size(64, 21)
        RadioButtonGroupScissors.TabIndex = 10
        RadioButtonGroupScissors.Text = "Scissors"
        RadioButtonGroupScissors.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTypeRoof
        ' 
        RadioButtonTypeRoof.Appearance = Appearance.Button
        RadioButtonTypeRoof.AutoSize = True
        RadioButtonTypeRoof.Checked = True
        RadioButtonTypeRoof.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonTypeRoof.Location = New Point(3, 3)
        RadioButtonTypeRoof.Margin = New Padding(3, 3, 5, 3)
        RadioButtonTypeRoof.Name = "RadioButtonTypeRoof"
        RadioButtonTypeRoof.Size = New Size(88, 23)
        RadioButtonTypeRoof.TabIndex = 45
        RadioButtonTypeRoof.TabStop = True
        RadioButtonTypeRoof.Text = "Roof trusses"
        RadioButtonTypeRoof.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTypeFloor
        ' 
        RadioButtonTypeFloor.Appearance = Appearance.Button
        RadioButtonTypeFloor.AutoSize = True
        RadioButtonTypeFloor.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonTypeFloor.Location = New Point(99, 3)
        RadioButtonTypeFloor.Name = "RadioButtonTypeFloor"
        RadioButtonTypeFloor.Size = New Size(89, 23)
        RadioButtonTypeFloor.TabIndex = 46
        RadioButtonTypeFloor.Text = "Floor trusses"
        RadioButtonTypeFloor.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(GroupBox2, 0, 0)
        TableLayoutPanel2.Controls.Add(GroupBox1, 1, 0)
        TableLayoutPanel2.Location = New Point(3, 36)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(976, 320)
        TableLayoutPanel2.TabIndex = 47
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 1
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(TableLayoutPanel1, 0, 0)
        TableLayoutPanel3.Controls.Add(TableLayoutPanel2, 0, 1)
        TableLayoutPanel3.Location = New Point(6, 19)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 2
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(982, 359)
        TableLayoutPanel3.TabIndex = 48
        ' 
        ' GroupBox3
        ' 
        GroupBox3.AutoSize = True
        GroupBox3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBox3.Controls.Add(TableLayoutPanel3)
        GroupBox3.Location = New Point(3, 3)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(994, 397)
        GroupBox3.TabIndex = 49
        GroupBox3.TabStop = False
        GroupBox3.Text = "Truss settings"
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.AutoSize = True
        TableLayoutPanel4.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.Controls.Add(RadioButtonTypeRoof, 0, 0)
        TableLayoutPanel4.Controls.Add(RadioButtonTypeFloor, 1, 0)
        TableLayoutPanel4.Location = New Point(12, 12)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 1
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.Size = New Size(191, 29)
        TableLayoutPanel4.TabIndex = 50
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.AutoSize = True
        TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel5.ColumnCount = 1
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.Controls.Add(TableLayoutPanel6, 0, 1)
        TableLayoutPanel5.Controls.Add(GroupBox3, 0, 0)
        TableLayoutPanel5.Location = New Point(12, 42)
        TableLayoutPanel5.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 2
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.Size = New Size(1000, 438)
        TableLayoutPanel5.TabIndex = 51
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.Anchor = AnchorStyles.Right
        TableLayoutPanel6.AutoSize = True
        TableLayoutPanel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel6.ColumnCount = 1
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.Controls.Add(ButtonOK, 0, 0)
        TableLayoutPanel6.Location = New Point(924, 406)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 1
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.Size = New Size(73, 29)
        TableLayoutPanel6.TabIndex = 52
        ' 
        ' RadioButtonGroupCantileverFrame
        ' 
        RadioButtonGroupCantileverFrame.Appearance = Appearance.Button
        RadioButtonGroupCantileverFrame.AutoSize = True
        RadioButtonGroupCantileverFrame.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(186))
        RadioButtonGroupCantileverFrame.Location = New Point(834, 3)
        RadioButtonGroupCantileverFrame.Margin = New Padding(3, 3, 0, 3)
        RadioButtonGroupCantileverFrame.MaximumSize = New Size(0, 21)
        RadioButtonGroupCantileverFrame.Name = "RadioButtonGroupCantileverFrame"
        RadioButtonGroupCantileverFrame.Size = New Size(74, 21)
        RadioButtonGroupCantileverFrame.TabIndex = 9
        RadioButtonGroupCantileverFrame.Text = "Cantilever"
        RadioButtonGroupCantileverFrame.UseVisualStyleBackColor = True
        RadioButtonGroupCantileverFrame.Visible = False
        ' 
        ' DialogTrussDatabaseManager
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = ButtonOK
        ClientSize = New Size(1169, 428)
        Controls.Add(TableLayoutPanel5)
        Controls.Add(TableLayoutPanel4)
        Controls.Add(Panel1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        Name = "DialogTrussDatabaseManager"
        StartPosition = FormStartPosition.Manual
        Text = "Truss database manager"
        GroupBox2.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBoxTypeImage.ResumeLayout(False)
        CType(PictureBoxTrussType, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        TableLayoutPanel6.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents ButtonOK As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButtonGroupJack As RadioButton
    Friend WithEvents RadioButtonGroupCommon As RadioButton
    Friend WithEvents RadioButtonGroupHipEnd As RadioButton
    Friend WithEvents RadioButtonGroupGable As RadioButton
    Friend WithEvents RadioButtonGroupHipGirder As RadioButton
    Friend WithEvents RadioButtonGroupValley As RadioButton
    Friend WithEvents TextBoxTrussB As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents RadioButtonGroupAll As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TextBoxBottomChordH As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxDiagonalWebH As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxVerticalWebH As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxTopChordH As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonCreate As Button
    Friend WithEvents ButtonCreateOK As Button
    Friend WithEvents ButtonDelete As Button
    Friend WithEvents ButtonCreateCancel As Button
    Friend WithEvents TextBoxTypeName As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ListViewTypes As ListView
    Friend WithEvents ColumnMain As ColumnHeader
    Friend WithEvents ButtonCreateMissingTypes As Button
    Friend WithEvents RadioButtonGroupHipFrame As RadioButton
    Friend WithEvents RadioButtonGroupMonoPitch As RadioButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents RadioButtonTypeRoof As RadioButton
    Friend WithEvents RadioButtonTypeFloor As RadioButton
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents RadioButtonGroupScissors As RadioButton
    Friend WithEvents RadioButtonGroupSpecialMultitype As RadioButton
    Friend WithEvents GroupBoxTypeImage As GroupBox
    Friend WithEvents PictureBoxTrussType As PictureBox
    Friend WithEvents TextBoxBottomChordB As TextBox
    Friend WithEvents TextBoxDiagonalWebB As TextBox
    Friend WithEvents TextBoxVerticalWebB As TextBox
    Friend WithEvents TextBoxTopChordB As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBoxTypeComments As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cbBottomChords As ComboBox
    Friend WithEvents cbDiagonalWebs As ComboBox
    Friend WithEvents cbVerticalWebs As ComboBox
    Friend WithEvents cbTopChords As ComboBox
    Friend WithEvents TextBoxBottomChordAngle As TextBox
    Friend WithEvents TextBoxDiagonalWebAngle As TextBox
    Friend WithEvents TextBoxVerticalWebAngle As TextBox
    Friend WithEvents TextBoxTopChordAngle As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents RadioButtonGroupCantileverFrame As RadioButton
End Class
