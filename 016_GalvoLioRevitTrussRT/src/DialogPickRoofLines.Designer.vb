<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogPickRoofLines
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogPickRoofLines))
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Button()
        Cancel_Button = New Button()
        ButtonPickLineEnd = New Button()
        LabelLineEndLength = New Label()
        GroupBoxLineEnd = New GroupBox()
        LabelLineEndSlopeAngle2 = New Label()
        LabelLineEndSlopeAngle1 = New Label()
        ButtonShowLineEnd = New Button()
        PanelLineEnd = New Panel()
        PictureBoxLineEnd = New PictureBox()
        LabelLineEndOverhang = New Label()
        ButtonRemoveLineEnd = New Button()
        GroupBoxLineLeft = New GroupBox()
        LabelLineLeftSlopeAngle2 = New Label()
        LabelLineLeftSlopeAngle1 = New Label()
        ButtonPickLineLeft = New Button()
        ButtonShowLineLeft = New Button()
        PanelLineLeft = New Panel()
        PictureBoxLineLeft = New PictureBox()
        LabelLineLeftOverhang = New Label()
        LabelLineLeftLength = New Label()
        ButtonRemoveLineLeft = New Button()
        GroupBoxLineRight = New GroupBox()
        LabelLineRightSlopeAngle2 = New Label()
        LabelLineRightSlopeAngle1 = New Label()
        ButtonPickLineRight = New Button()
        ButtonShowLineRight = New Button()
        PanelLineRight = New Panel()
        PictureBoxLineRight = New PictureBox()
        LabelLineRightOverhang = New Label()
        LabelLineRightLength = New Label()
        ButtonRemoveLineRight = New Button()
        GroupBoxLineValley = New GroupBox()
        LabelLineValleySlopeAngle2 = New Label()
        LabelLineValleySlopeAngle1 = New Label()
        ButtonPickLineValley = New Button()
        ButtonShowLineValley = New Button()
        PanelLineValley = New Panel()
        PictureBoxLineValley = New PictureBox()
        LabelLineValleyOverhang = New Label()
        LabelLineValleyLength = New Label()
        ButtonRemoveLineValley = New Button()
        GroupBox1 = New GroupBox()
        ButtonShowRoof = New Button()
        LabelRoofThickness = New Label()
        LabelRoofSlopeAngle = New Label()
        LabelRoofOffset = New Label()
        LabelRoofLevel = New Label()
        ButtonPickRoof = New Button()
        ButtonRemoveRoof = New Button()
        TableLayoutPanel1.SuspendLayout()
        GroupBoxLineEnd.SuspendLayout()
        PanelLineEnd.SuspendLayout()
        CType(PictureBoxLineEnd, ComponentModel.ISupportInitialize).BeginInit()
        GroupBoxLineLeft.SuspendLayout()
        PanelLineLeft.SuspendLayout()
        CType(PictureBoxLineLeft, ComponentModel.ISupportInitialize).BeginInit()
        GroupBoxLineRight.SuspendLayout()
        PanelLineRight.SuspendLayout()
        CType(PictureBoxLineRight, ComponentModel.ISupportInitialize).BeginInit()
        GroupBoxLineValley.SuspendLayout()
        PanelLineValley.SuspendLayout()
        CType(PictureBoxLineValley, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(ButtonOK, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(183, 573)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(146, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' ButtonOK
        ' 
        ButtonOK.Anchor = AnchorStyles.None
        ButtonOK.Location = New Point(3, 3)
        ButtonOK.Name = "ButtonOK"
        ButtonOK.Size = New Size(67, 23)
        ButtonOK.TabIndex = 0
        ButtonOK.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(76, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(67, 23)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' ButtonPickLineEnd
        ' 
        ButtonPickLineEnd.Location = New Point(117, 78)
        ButtonPickLineEnd.Name = "ButtonPickLineEnd"
        ButtonPickLineEnd.Size = New Size(70, 23)
        ButtonPickLineEnd.TabIndex = 1
        ButtonPickLineEnd.Text = "Pick..."
        ButtonPickLineEnd.UseVisualStyleBackColor = True
        ' 
        ' LabelLineEndLength
        ' 
        LabelLineEndLength.AutoSize = True
        LabelLineEndLength.Location = New Point(116, 19)
        LabelLineEndLength.Margin = New Padding(3, 0, 10, 0)
        LabelLineEndLength.Name = "LabelLineEndLength"
        LabelLineEndLength.Size = New Size(85, 13)
        LabelLineEndLength.TabIndex = 3
        LabelLineEndLength.Text = "Length: 0000.00"
        ' 
        ' GroupBoxLineEnd
        ' 
        GroupBoxLineEnd.Controls.Add(LabelLineEndSlopeAngle2)
        GroupBoxLineEnd.Controls.Add(LabelLineEndSlopeAngle1)
        GroupBoxLineEnd.Controls.Add(ButtonPickLineEnd)
        GroupBoxLineEnd.Controls.Add(ButtonShowLineEnd)
        GroupBoxLineEnd.Controls.Add(PanelLineEnd)
        GroupBoxLineEnd.Controls.Add(LabelLineEndOverhang)
        GroupBoxLineEnd.Controls.Add(LabelLineEndLength)
        GroupBoxLineEnd.Controls.Add(ButtonRemoveLineEnd)
        GroupBoxLineEnd.Location = New Point(6, 83)
        GroupBoxLineEnd.Name = "GroupBoxLineEnd"
        GroupBoxLineEnd.Size = New Size(304, 110)
        GroupBoxLineEnd.TabIndex = 4
        GroupBoxLineEnd.TabStop = False
        GroupBoxLineEnd.Text = "End slope roof line"
        ' 
        ' LabelLineEndSlopeAngle2
        ' 
        LabelLineEndSlopeAngle2.AutoSize = True
        LabelLineEndSlopeAngle2.Location = New Point(116, 58)
        LabelLineEndSlopeAngle2.Margin = New Padding(3, 0, 10, 0)
        LabelLineEndSlopeAngle2.Name = "LabelLineEndSlopeAngle2"
        LabelLineEndSlopeAngle2.Size = New Size(158, 13)
        LabelLineEndSlopeAngle2.TabIndex = 15
        LabelLineEndSlopeAngle2.Text = "The line does not define a slope"
        ' 
        ' LabelLineEndSlopeAngle1
        ' 
        LabelLineEndSlopeAngle1.AutoSize = True
        LabelLineEndSlopeAngle1.Location = New Point(116, 45)
        LabelLineEndSlopeAngle1.Margin = New Padding(3, 0, 10, 0)
        LabelLineEndSlopeAngle1.Name = "LabelLineEndSlopeAngle1"
        LabelLineEndSlopeAngle1.Size = New Size(158, 13)
        LabelLineEndSlopeAngle1.TabIndex = 4
        LabelLineEndSlopeAngle1.Text = "The line does not define a slope"
        ' 
        ' ButtonShowLineEnd
        ' 
        ButtonShowLineEnd.Location = New Point(228, 78)
        ButtonShowLineEnd.Name = "ButtonShowLineEnd"
        ButtonShowLineEnd.Size = New Size(70, 23)
        ButtonShowLineEnd.TabIndex = 13
        ButtonShowLineEnd.Text = "Show"
        ButtonShowLineEnd.UseVisualStyleBackColor = True
        ' 
        ' PanelLineEnd
        ' 
        PanelLineEnd.BackColor = Color.Black
        PanelLineEnd.Controls.Add(PictureBoxLineEnd)
        PanelLineEnd.Location = New Point(6, 19)
        PanelLineEnd.Name = "PanelLineEnd"
        PanelLineEnd.Size = New Size(104, 84)
        PanelLineEnd.TabIndex = 12
        ' 
        ' PictureBoxLineEnd
        ' 
        PictureBoxLineEnd.Image = CType(resources.GetObject("PictureBoxLineEnd.Image"), Image)
        PictureBoxLineEnd.Location = New Point(2, 2)
        PictureBoxLineEnd.Margin = New Padding(2)
        PictureBoxLineEnd.Name = "PictureBoxLineEnd"
        PictureBoxLineEnd.Size = New Size(100, 80)
        PictureBoxLineEnd.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLineEnd.TabIndex = 6
        PictureBoxLineEnd.TabStop = False
        ' 
        ' LabelLineEndOverhang
        ' 
        LabelLineEndOverhang.AutoSize = True
        LabelLineEndOverhang.Location = New Point(116, 32)
        LabelLineEndOverhang.Margin = New Padding(3, 0, 10, 0)
        LabelLineEndOverhang.Name = "LabelLineEndOverhang"
        LabelLineEndOverhang.Size = New Size(175, 13)
        LabelLineEndOverhang.TabIndex = 5
        LabelLineEndOverhang.Text = "The line is not created by pick walls"
        ' 
        ' ButtonRemoveLineEnd
        ' 
        ButtonRemoveLineEnd.Location = New Point(117, 78)
        ButtonRemoveLineEnd.Name = "ButtonRemoveLineEnd"
        ButtonRemoveLineEnd.Size = New Size(70, 23)
        ButtonRemoveLineEnd.TabIndex = 14
        ButtonRemoveLineEnd.Text = "Detach"
        ButtonRemoveLineEnd.UseVisualStyleBackColor = True
        ' 
        ' GroupBoxLineLeft
        ' 
        GroupBoxLineLeft.Controls.Add(LabelLineLeftSlopeAngle2)
        GroupBoxLineLeft.Controls.Add(LabelLineLeftSlopeAngle1)
        GroupBoxLineLeft.Controls.Add(ButtonPickLineLeft)
        GroupBoxLineLeft.Controls.Add(ButtonShowLineLeft)
        GroupBoxLineLeft.Controls.Add(PanelLineLeft)
        GroupBoxLineLeft.Controls.Add(LabelLineLeftOverhang)
        GroupBoxLineLeft.Controls.Add(LabelLineLeftLength)
        GroupBoxLineLeft.Controls.Add(ButtonRemoveLineLeft)
        GroupBoxLineLeft.Location = New Point(6, 199)
        GroupBoxLineLeft.Name = "GroupBoxLineLeft"
        GroupBoxLineLeft.Size = New Size(304, 110)
        GroupBoxLineLeft.TabIndex = 5
        GroupBoxLineLeft.TabStop = False
        GroupBoxLineLeft.Text = "Left slope roof line (optional)"
        ' 
        ' LabelLineLeftSlopeAngle2
        ' 
        LabelLineLeftSlopeAngle2.AutoSize = True
        LabelLineLeftSlopeAngle2.Location = New Point(116, 58)
        LabelLineLeftSlopeAngle2.Margin = New Padding(3, 0, 10, 0)
        LabelLineLeftSlopeAngle2.Name = "LabelLineLeftSlopeAngle2"
        LabelLineLeftSlopeAngle2.Size = New Size(61, 13)
        LabelLineLeftSlopeAngle2.TabIndex = 15
        LabelLineLeftSlopeAngle2.Text = "SlopeAngle"
        ' 
        ' LabelLineLeftSlopeAngle1
        ' 
        LabelLineLeftSlopeAngle1.AutoSize = True
        LabelLineLeftSlopeAngle1.Location = New Point(116, 45)
        LabelLineLeftSlopeAngle1.Margin = New Padding(3, 0, 10, 0)
        LabelLineLeftSlopeAngle1.Name = "LabelLineLeftSlopeAngle1"
        LabelLineLeftSlopeAngle1.Size = New Size(61, 13)
        LabelLineLeftSlopeAngle1.TabIndex = 7
        LabelLineLeftSlopeAngle1.Text = "SlopeAngle"
        ' 
        ' ButtonPickLineLeft
        ' 
        ButtonPickLineLeft.Location = New Point(117, 78)
        ButtonPickLineLeft.Name = "ButtonPickLineLeft"
        ButtonPickLineLeft.Size = New Size(70, 23)
        ButtonPickLineLeft.TabIndex = 1
        ButtonPickLineLeft.Text = "Pick..."
        ButtonPickLineLeft.UseVisualStyleBackColor = True
        ' 
        ' ButtonShowLineLeft
        ' 
        ButtonShowLineLeft.Location = New Point(228, 78)
        ButtonShowLineLeft.Name = "ButtonShowLineLeft"
        ButtonShowLineLeft.Size = New Size(70, 23)
        ButtonShowLineLeft.TabIndex = 14
        ButtonShowLineLeft.Text = "Show"
        ButtonShowLineLeft.UseVisualStyleBackColor = True
        ' 
        ' PanelLineLeft
        ' 
        PanelLineLeft.BackColor = Color.Black
        PanelLineLeft.Controls.Add(PictureBoxLineLeft)
        PanelLineLeft.Location = New Point(6, 19)
        PanelLineLeft.Name = "PanelLineLeft"
        PanelLineLeft.Size = New Size(104, 84)
        PanelLineLeft.TabIndex = 12
        ' 
        ' PictureBoxLineLeft
        ' 
        PictureBoxLineLeft.Image = CType(resources.GetObject("PictureBoxLineLeft.Image"), Image)
        PictureBoxLineLeft.Location = New Point(2, 2)
        PictureBoxLineLeft.Margin = New Padding(2)
        PictureBoxLineLeft.Name = "PictureBoxLineLeft"
        PictureBoxLineLeft.Size = New Size(100, 80)
        PictureBoxLineLeft.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLineLeft.TabIndex = 9
        PictureBoxLineLeft.TabStop = False
        ' 
        ' LabelLineLeftOverhang
        ' 
        LabelLineLeftOverhang.AutoSize = True
        LabelLineLeftOverhang.Location = New Point(116, 32)
        LabelLineLeftOverhang.Margin = New Padding(3, 0, 10, 0)
        LabelLineLeftOverhang.Name = "LabelLineLeftOverhang"
        LabelLineLeftOverhang.Size = New Size(54, 13)
        LabelLineLeftOverhang.TabIndex = 8
        LabelLineLeftOverhang.Text = "Overhang"
        ' 
        ' LabelLineLeftLength
        ' 
        LabelLineLeftLength.AutoSize = True
        LabelLineLeftLength.Location = New Point(116, 19)
        LabelLineLeftLength.Margin = New Padding(3, 0, 10, 0)
        LabelLineLeftLength.Name = "LabelLineLeftLength"
        LabelLineLeftLength.Size = New Size(40, 13)
        LabelLineLeftLength.TabIndex = 6
        LabelLineLeftLength.Text = "Length"
        ' 
        ' ButtonRemoveLineLeft
        ' 
        ButtonRemoveLineLeft.Location = New Point(117, 78)
        ButtonRemoveLineLeft.Name = "ButtonRemoveLineLeft"
        ButtonRemoveLineLeft.Size = New Size(70, 23)
        ButtonRemoveLineLeft.TabIndex = 13
        ButtonRemoveLineLeft.Text = "Detach"
        ButtonRemoveLineLeft.UseVisualStyleBackColor = True
        ' 
        ' GroupBoxLineRight
        ' 
        GroupBoxLineRight.Controls.Add(LabelLineRightSlopeAngle2)
        GroupBoxLineRight.Controls.Add(LabelLineRightSlopeAngle1)
        GroupBoxLineRight.Controls.Add(ButtonPickLineRight)
        GroupBoxLineRight.Controls.Add(ButtonShowLineRight)
        GroupBoxLineRight.Controls.Add(PanelLineRight)
        GroupBoxLineRight.Controls.Add(LabelLineRightOverhang)
        GroupBoxLineRight.Controls.Add(LabelLineRightLength)
        GroupBoxLineRight.Controls.Add(ButtonRemoveLineRight)
        GroupBoxLineRight.Location = New Point(6, 315)
        GroupBoxLineRight.Name = "GroupBoxLineRight"
        GroupBoxLineRight.Size = New Size(304, 110)
        GroupBoxLineRight.TabIndex = 6
        GroupBoxLineRight.TabStop = False
        GroupBoxLineRight.Text = "Right slope roof line (optional)"
        ' 
        ' LabelLineRightSlopeAngle2
        ' 
        LabelLineRightSlopeAngle2.AutoSize = True
        LabelLineRightSlopeAngle2.Location = New Point(116, 58)
        LabelLineRightSlopeAngle2.Margin = New Padding(3, 0, 10, 0)
        LabelLineRightSlopeAngle2.Name = "LabelLineRightSlopeAngle2"
        LabelLineRightSlopeAngle2.Size = New Size(61, 13)
        LabelLineRightSlopeAngle2.TabIndex = 15
        LabelLineRightSlopeAngle2.Text = "SlopeAngle"
        ' 
        ' LabelLineRightSlopeAngle1
        ' 
        LabelLineRightSlopeAngle1.AutoSize = True
        LabelLineRightSlopeAngle1.Location = New Point(116, 45)
        LabelLineRightSlopeAngle1.Margin = New Padding(3, 0, 10, 0)
        LabelLineRightSlopeAngle1.Name = "LabelLineRightSlopeAngle1"
        LabelLineRightSlopeAngle1.Size = New Size(61, 13)
        LabelLineRightSlopeAngle1.TabIndex = 7
        LabelLineRightSlopeAngle1.Text = "SlopeAngle"
        ' 
        ' ButtonPickLineRight
        ' 
        ButtonPickLineRight.Location = New Point(117, 78)
        ButtonPickLineRight.Name = "ButtonPickLineRight"
        ButtonPickLineRight.Size = New Size(70, 23)
        ButtonPickLineRight.TabIndex = 1
        ButtonPickLineRight.Text = "Pick..."
        ButtonPickLineRight.UseVisualStyleBackColor = True
        ' 
        ' ButtonShowLineRight
        ' 
        ButtonShowLineRight.Location = New Point(228, 78)
        ButtonShowLineRight.Name = "ButtonShowLineRight"
        ButtonShowLineRight.Size = New Size(70, 23)
        ButtonShowLineRight.TabIndex = 14
        ButtonShowLineRight.Text = "Show"
        ButtonShowLineRight.UseVisualStyleBackColor = True
        ' 
        ' PanelLineRight
        ' 
        PanelLineRight.BackColor = Color.Black
        PanelLineRight.Controls.Add(PictureBoxLineRight)
        PanelLineRight.Location = New Point(6, 19)
        PanelLineRight.Name = "PanelLineRight"
        PanelLineRight.Size = New Size(104, 84)
        PanelLineRight.TabIndex = 11
        ' 
        ' PictureBoxLineRight
        ' 
        PictureBoxLineRight.Image = CType(resources.GetObject("PictureBoxLineRight.Image"), Image)
        PictureBoxLineRight.Location = New Point(2, 2)
        PictureBoxLineRight.Margin = New Padding(2)
        PictureBoxLineRight.Name = "PictureBoxLineRight"
        PictureBoxLineRight.Size = New Size(100, 80)
        PictureBoxLineRight.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLineRight.TabIndex = 10
        PictureBoxLineRight.TabStop = False
        ' 
        ' LabelLineRightOverhang
        ' 
        LabelLineRightOverhang.AutoSize = True
        LabelLineRightOverhang.Location = New Point(116, 32)
        LabelLineRightOverhang.Margin = New Padding(3, 0, 10, 0)
        LabelLineRightOverhang.Name = "LabelLineRightOverhang"
        LabelLineRightOverhang.Size = New Size(54, 13)
        LabelLineRightOverhang.TabIndex = 8
        LabelLineRightOverhang.Text = "Overhang"
        ' 
        ' LabelLineRightLength
        ' 
        LabelLineRightLength.AutoSize = True
        LabelLineRightLength.Location = New Point(116, 19)
        LabelLineRightLength.Margin = New Padding(3, 0, 10, 0)
        LabelLineRightLength.Name = "LabelLineRightLength"
        LabelLineRightLength.Size = New Size(40, 13)
        LabelLineRightLength.TabIndex = 6
        LabelLineRightLength.Text = "Length"
        ' 
        ' ButtonRemoveLineRight
        ' 
        ButtonRemoveLineRight.Location = New Point(117, 78)
        ButtonRemoveLineRight.Name = "ButtonRemoveLineRight"
        ButtonRemoveLineRight.Size = New Size(70, 23)
        ButtonRemoveLineRight.TabIndex = 12
        ButtonRemoveLineRight.Text = "Detach"
        ButtonRemoveLineRight.UseVisualStyleBackColor = True
        ' 
        ' GroupBoxLineValley
        ' 
        GroupBoxLineValley.Controls.Add(LabelLineValleySlopeAngle2)
        GroupBoxLineValley.Controls.Add(LabelLineValleySlopeAngle1)
        GroupBoxLineValley.Controls.Add(ButtonPickLineValley)
        GroupBoxLineValley.Controls.Add(ButtonShowLineValley)
        GroupBoxLineValley.Controls.Add(PanelLineValley)
        GroupBoxLineValley.Controls.Add(LabelLineValleyOverhang)
        GroupBoxLineValley.Controls.Add(LabelLineValleyLength)
        GroupBoxLineValley.Controls.Add(ButtonRemoveLineValley)
        GroupBoxLineValley.Location = New Point(6, 431)
        GroupBoxLineValley.Name = "GroupBoxLineValley"
        GroupBoxLineValley.Size = New Size(304, 110)
        GroupBoxLineValley.TabIndex = 7
        GroupBoxLineValley.TabStop = False
        GroupBoxLineValley.Text = "Valley slope roof line (optional)"
        ' 
        ' LabelLineValleySlopeAngle2
        ' 
        LabelLineValleySlopeAngle2.AutoSize = True
        LabelLineValleySlopeAngle2.Location = New Point(116, 58)
        LabelLineValleySlopeAngle2.Margin = New Padding(3, 0, 10, 0)
        LabelLineValleySlopeAngle2.Name = "LabelLineValleySlopeAngle2"
        LabelLineValleySlopeAngle2.Size = New Size(61, 13)
        LabelLineValleySlopeAngle2.TabIndex = 15
        LabelLineValleySlopeAngle2.Text = "SlopeAngle"
        ' 
        ' LabelLineValleySlopeAngle1
        ' 
        LabelLineValleySlopeAngle1.AutoSize = True
        LabelLineValleySlopeAngle1.Location = New Point(116, 45)
        LabelLineValleySlopeAngle1.Margin = New Padding(3, 0, 10, 0)
        LabelLineValleySlopeAngle1.Name = "LabelLineValleySlopeAngle1"
        LabelLineValleySlopeAngle1.Size = New Size(61, 13)
        LabelLineValleySlopeAngle1.TabIndex = 7
        LabelLineValleySlopeAngle1.Text = "SlopeAngle"
        ' 
        ' ButtonPickLineValley
        ' 
        ButtonPickLineValley.Location = New Point(117, 78)
        ButtonPickLineValley.Name = "ButtonPickLineValley"
        ButtonPickLineValley.Size = New Size(70, 23)
        ButtonPickLineValley.TabIndex = 1
        ButtonPickLineValley.Text = "Pick..."
        ButtonPickLineValley.UseVisualStyleBackColor = True
        ' 
        ' ButtonShowLineValley
        ' 
        ButtonShowLineValley.Location = New Point(228, 78)
        ButtonShowLineValley.Name = "ButtonShowLineValley"
        ButtonShowLineValley.Size = New Size(70, 23)
        ButtonShowLineValley.TabIndex = 14
        ButtonShowLineValley.Text = "Show"
        ButtonShowLineValley.UseVisualStyleBackColor = True
        ' 
        ' PanelLineValley
        ' 
        PanelLineValley.BackColor = Color.Black
        PanelLineValley.Controls.Add(PictureBoxLineValley)
        PanelLineValley.Location = New Point(6, 19)
        PanelLineValley.Name = "PanelLineValley"
        PanelLineValley.Size = New Size(104, 84)
        PanelLineValley.TabIndex = 12
        ' 
        ' PictureBoxLineValley
        ' 
        PictureBoxLineValley.Image = CType(resources.GetObject("PictureBoxLineValley.Image"), Image)
        PictureBoxLineValley.Location = New Point(2, 2)
        PictureBoxLineValley.Margin = New Padding(2)
        PictureBoxLineValley.Name = "PictureBoxLineValley"
        PictureBoxLineValley.Size = New Size(100, 80)
        PictureBoxLineValley.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxLineValley.TabIndex = 10
        PictureBoxLineValley.TabStop = False
        ' 
        ' LabelLineValleyOverhang
        ' 
        LabelLineValleyOverhang.AutoSize = True
        LabelLineValleyOverhang.Location = New Point(116, 32)
        LabelLineValleyOverhang.Margin = New Padding(3, 0, 10, 0)
        LabelLineValleyOverhang.Name = "LabelLineValleyOverhang"
        LabelLineValleyOverhang.Size = New Size(54, 13)
        LabelLineValleyOverhang.TabIndex = 8
        LabelLineValleyOverhang.Text = "Overhang"
        ' 
        ' LabelLineValleyLength
        ' 
        LabelLineValleyLength.AutoSize = True
        LabelLineValleyLength.Location = New Point(116, 19)
        LabelLineValleyLength.Margin = New Padding(3, 0, 10, 0)
        LabelLineValleyLength.Name = "LabelLineValleyLength"
        LabelLineValleyLength.Size = New Size(40, 13)
        LabelLineValleyLength.TabIndex = 6
        LabelLineValleyLength.Text = "Length"
        ' 
        ' ButtonRemoveLineValley
        ' 
        ButtonRemoveLineValley.Location = New Point(117, 78)
        ButtonRemoveLineValley.Name = "ButtonRemoveLineValley"
        ButtonRemoveLineValley.Size = New Size(70, 23)
        ButtonRemoveLineValley.TabIndex = 11
        ButtonRemoveLineValley.Text = "Detach"
        ButtonRemoveLineValley.UseVisualStyleBackColor = True
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(ButtonShowRoof)
        GroupBox1.Controls.Add(LabelRoofThickness)
        GroupBox1.Controls.Add(LabelRoofSlopeAngle)
        GroupBox1.Controls.Add(LabelRoofOffset)
        GroupBox1.Controls.Add(LabelRoofLevel)
        GroupBox1.Controls.Add(GroupBoxLineValley)
        GroupBox1.Controls.Add(GroupBoxLineRight)
        GroupBox1.Controls.Add(GroupBoxLineLeft)
        GroupBox1.Controls.Add(GroupBoxLineEnd)
        GroupBox1.Controls.Add(ButtonPickRoof)
        GroupBox1.Controls.Add(ButtonRemoveRoof)
        GroupBox1.Location = New Point(12, 12)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(316, 550)
        GroupBox1.TabIndex = 8
        GroupBox1.TabStop = False
        GroupBox1.Text = "Roof"
        ' 
        ' ButtonShowRoof
        ' 
        ButtonShowRoof.Location = New Point(234, 47)
        ButtonShowRoof.Margin = New Padding(3, 5, 3, 3)
        ButtonShowRoof.Name = "ButtonShowRoof"
        ButtonShowRoof.Size = New Size(70, 23)
        ButtonShowRoof.TabIndex = 16
        ButtonShowRoof.Text = "Show"
        ButtonShowRoof.UseVisualStyleBackColor = True
        ' 
        ' LabelRoofThickness
        ' 
        LabelRoofThickness.AutoSize = True
        LabelRoofThickness.Location = New Point(202, 29)
        LabelRoofThickness.Margin = New Padding(3, 0, 10, 0)
        LabelRoofThickness.Name = "LabelRoofThickness"
        LabelRoofThickness.Size = New Size(56, 13)
        LabelRoofThickness.TabIndex = 11
        LabelRoofThickness.Text = "Thickness"
        ' 
        ' LabelRoofSlopeAngle
        ' 
        LabelRoofSlopeAngle.AutoSize = True
        LabelRoofSlopeAngle.Location = New Point(202, 16)
        LabelRoofSlopeAngle.Margin = New Padding(3, 0, 10, 0)
        LabelRoofSlopeAngle.Name = "LabelRoofSlopeAngle"
        LabelRoofSlopeAngle.Size = New Size(63, 13)
        LabelRoofSlopeAngle.TabIndex = 10
        LabelRoofSlopeAngle.Text = "Slope angle"
        ' 
        ' LabelRoofOffset
        ' 
        LabelRoofOffset.AutoSize = True
        LabelRoofOffset.Location = New Point(6, 29)
        LabelRoofOffset.Margin = New Padding(3, 0, 10, 0)
        LabelRoofOffset.Name = "LabelRoofOffset"
        LabelRoofOffset.Size = New Size(82, 13)
        LabelRoofOffset.TabIndex = 9
        LabelRoofOffset.Text = "offset from base"
        ' 
        ' LabelRoofLevel
        ' 
        LabelRoofLevel.AutoSize = True
        LabelRoofLevel.Location = New Point(6, 16)
        LabelRoofLevel.Margin = New Padding(3, 0, 10, 0)
        LabelRoofLevel.Name = "LabelRoofLevel"
        LabelRoofLevel.Size = New Size(55, 13)
        LabelRoofLevel.TabIndex = 8
        LabelRoofLevel.Text = "Roof level"
        ' 
        ' ButtonPickRoof
        ' 
        ButtonPickRoof.Location = New Point(6, 47)
        ButtonPickRoof.Margin = New Padding(3, 5, 3, 3)
        ButtonPickRoof.Name = "ButtonPickRoof"
        ButtonPickRoof.Size = New Size(70, 23)
        ButtonPickRoof.TabIndex = 14
        ButtonPickRoof.Text = "Pick..."
        ButtonPickRoof.UseVisualStyleBackColor = True
        ' 
        ' ButtonRemoveRoof
        ' 
        ButtonRemoveRoof.Location = New Point(6, 47)
        ButtonRemoveRoof.Margin = New Padding(3, 5, 3, 3)
        ButtonRemoveRoof.Name = "ButtonRemoveRoof"
        ButtonRemoveRoof.Size = New Size(70, 23)
        ButtonRemoveRoof.TabIndex = 15
        ButtonRemoveRoof.Text = "Detach"
        ButtonRemoveRoof.UseVisualStyleBackColor = True
        ' 
        ' DialogPickRoofLines
        ' 
        AcceptButton = ButtonOK
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = Cancel_Button
        ClientSize = New Size(341, 614)
        Controls.Add(GroupBox1)
        Controls.Add(TableLayoutPanel1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        Name = "DialogPickRoofLines"
        StartPosition = FormStartPosition.Manual
        Text = "3D Grid - Attach to Roof"
        TableLayoutPanel1.ResumeLayout(False)
        GroupBoxLineEnd.ResumeLayout(False)
        GroupBoxLineEnd.PerformLayout()
        PanelLineEnd.ResumeLayout(False)
        PanelLineEnd.PerformLayout()
        CType(PictureBoxLineEnd, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxLineLeft.ResumeLayout(False)
        GroupBoxLineLeft.PerformLayout()
        PanelLineLeft.ResumeLayout(False)
        PanelLineLeft.PerformLayout()
        CType(PictureBoxLineLeft, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxLineRight.ResumeLayout(False)
        GroupBoxLineRight.PerformLayout()
        PanelLineRight.ResumeLayout(False)
        PanelLineRight.PerformLayout()
        CType(PictureBoxLineRight, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxLineValley.ResumeLayout(False)
        GroupBoxLineValley.PerformLayout()
        PanelLineValley.ResumeLayout(False)
        PanelLineValley.PerformLayout()
        CType(PictureBoxLineValley, ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonOK As Windows.Forms.Button
    Friend WithEvents Cancel_Button As Windows.Forms.Button
    Friend WithEvents ButtonPickLineEnd As Windows.Forms.Button
    Friend WithEvents LabelLineEndLength As Windows.Forms.Label
    Friend WithEvents GroupBoxLineEnd As Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLineLeft As Windows.Forms.GroupBox
    Friend WithEvents ButtonPickLineLeft As Windows.Forms.Button
    Friend WithEvents GroupBoxLineRight As Windows.Forms.GroupBox
    Friend WithEvents ButtonPickLineRight As Windows.Forms.Button
    Friend WithEvents LabelLineEndSlopeAngle1 As Windows.Forms.Label
    Friend WithEvents LabelLineEndOverhang As Windows.Forms.Label
    Friend WithEvents LabelLineLeftOverhang As Windows.Forms.Label
    Friend WithEvents LabelLineLeftSlopeAngle1 As Windows.Forms.Label
    Friend WithEvents LabelLineLeftLength As Windows.Forms.Label
    Friend WithEvents LabelLineRightOverhang As Windows.Forms.Label
    Friend WithEvents LabelLineRightSlopeAngle1 As Windows.Forms.Label
    Friend WithEvents LabelLineRightLength As Windows.Forms.Label
    Friend WithEvents GroupBoxLineValley As Windows.Forms.GroupBox
    Friend WithEvents LabelLineValleyOverhang As Windows.Forms.Label
    Friend WithEvents LabelLineValleySlopeAngle1 As Windows.Forms.Label
    Friend WithEvents LabelLineValleyLength As Windows.Forms.Label
    Friend WithEvents ButtonPickLineValley As Windows.Forms.Button
    Friend WithEvents PictureBoxLineEnd As Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLineLeft As Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLineRight As Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLineValley As Windows.Forms.PictureBox
    Friend WithEvents ButtonRemoveLineValley As Windows.Forms.Button
    Friend WithEvents PanelLineEnd As Windows.Forms.Panel
    Friend WithEvents PanelLineLeft As Windows.Forms.Panel
    Friend WithEvents PanelLineRight As Windows.Forms.Panel
    Friend WithEvents PanelLineValley As Windows.Forms.Panel
    Friend WithEvents ButtonRemoveLineLeft As Windows.Forms.Button
    Friend WithEvents ButtonRemoveLineRight As Windows.Forms.Button
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents ButtonRemoveRoof As Windows.Forms.Button
    Friend WithEvents ButtonPickRoof As Windows.Forms.Button
    Friend WithEvents LabelRoofThickness As Windows.Forms.Label
    Friend WithEvents LabelRoofSlopeAngle As Windows.Forms.Label
    Friend WithEvents LabelRoofOffset As Windows.Forms.Label
    Friend WithEvents LabelRoofLevel As Windows.Forms.Label
    Friend WithEvents ButtonShowLineEnd As Windows.Forms.Button
    Friend WithEvents ButtonShowLineLeft As Windows.Forms.Button
    Friend WithEvents ButtonShowLineRight As Windows.Forms.Button
    Friend WithEvents ButtonShowLineValley As Windows.Forms.Button
    Friend WithEvents ButtonRemoveLineEnd As Windows.Forms.Button
    Friend WithEvents ButtonShowRoof As Windows.Forms.Button
    Friend WithEvents LabelLineEndSlopeAngle2 As Label
    Friend WithEvents LabelLineLeftSlopeAngle2 As Label
    Friend WithEvents LabelLineRightSlopeAngle2 As Label
    Friend WithEvents LabelLineValleySlopeAngle2 As Label
End Class
