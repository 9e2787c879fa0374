<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogGenerateTrusses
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
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.CheckBoxGenerateCommon = New System.Windows.Forms.CheckBox()
        Me.GroupBoxGenerate = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBoxTTHipFrame = New System.Windows.Forms.ComboBox()
        Me.CheckBoxGenerateJacksOnRight = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenerateHipFrame = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenerateJacksOnLeft = New System.Windows.Forms.CheckBox()
        Me.ComboBoxTTValley = New System.Windows.Forms.ComboBox()
        Me.ComboBoxTTCommon = New System.Windows.Forms.ComboBox()
        Me.ComboBoxTTGable = New System.Windows.Forms.ComboBox()
        Me.CheckBoxGenerateValley = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenerateHipEnd = New System.Windows.Forms.CheckBox()
        Me.ComboBoxTTHipGirder = New System.Windows.Forms.ComboBox()
        Me.CheckBoxCantilever = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenerateGable = New System.Windows.Forms.CheckBox()
        Me.ComboBoxTTHipEnd = New System.Windows.Forms.ComboBox()
        Me.ComboBoxTTJack = New System.Windows.Forms.ComboBox()
        Me.CheckBoxGenerateJack = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenerateHipGirder = New System.Windows.Forms.CheckBox()
        Me.ComboBoxTTJackRafter = New System.Windows.Forms.ComboBox()
        Me.CheckBoxGenerateJackRafter = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGenerateHipGirderRafter = New System.Windows.Forms.CheckBox()
        Me.ComboBoxTTHipGirderRafter = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelTopChordBH = New System.Windows.Forms.Label()
        Me.LabelTrussSystemName = New System.Windows.Forms.Label()
        Me.LabelSetBackCapt = New System.Windows.Forms.Label()
        Me.LabelSetBack = New System.Windows.Forms.Label()
        Me.LabelSpanCaption = New System.Windows.Forms.Label()
        Me.LabelSpan = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAttachTrussToRoofTopFaces = New System.Windows.Forms.CheckBox()
        Me.CheckBoxVerticalWebCut = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCopeTrussesByParams = New System.Windows.Forms.CheckBox()
        Me.TextBoxCopingDistance = New System.Windows.Forms.TextBox()
        Me.LabelCopingDistance = New System.Windows.Forms.Label()
        Me.CheckBoxNoPitch = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUpdateFromRoof = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCutTrussElements = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLengthenTruss = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUpdateConnections = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCopeTrusses = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxGenerate.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(464, 595)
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
        'CheckBoxGenerateCommon
        '
        Me.CheckBoxGenerateCommon.AutoSize = True
        Me.CheckBoxGenerateCommon.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxGenerateCommon.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateCommon.Name = "CheckBoxGenerateCommon"
        Me.CheckBoxGenerateCommon.Size = New System.Drawing.Size(103, 17)
        Me.CheckBoxGenerateCommon.TabIndex = 1
        Me.CheckBoxGenerateCommon.Text = "Common trusses"
        Me.CheckBoxGenerateCommon.UseVisualStyleBackColor = True
        '
        'GroupBoxGenerate
        '
        Me.GroupBoxGenerate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxGenerate.AutoSize = True
        Me.GroupBoxGenerate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxGenerate.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBoxGenerate.Location = New System.Drawing.Point(3, 108)
        Me.GroupBoxGenerate.Name = "GroupBoxGenerate"
        Me.GroupBoxGenerate.Size = New System.Drawing.Size(607, 350)
        Me.GroupBoxGenerate.TabIndex = 2
        Me.GroupBoxGenerate.TabStop = False
        Me.GroupBoxGenerate.Text = "Generate"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTHipFrame, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateCommon, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateJacksOnRight, 0, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateHipFrame, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateJacksOnLeft, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTValley, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTCommon, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTGable, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateValley, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateHipEnd, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTHipGirder, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxCantilever, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateGable, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTHipEnd, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTJack, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateJack, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateHipGirder, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTJackRafter, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateJackRafter, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBoxGenerateHipGirderRafter, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTTHipGirderRafter, 1, 5)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 13
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(595, 312)
        Me.TableLayoutPanel3.TabIndex = 34
        '
        'ComboBoxTTHipFrame
        '
        Me.ComboBoxTTHipFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTHipFrame.FormattingEnabled = True
        Me.ComboBoxTTHipFrame.Location = New System.Drawing.Point(146, 219)
        Me.ComboBoxTTHipFrame.Name = "ComboBoxTTHipFrame"
        Me.ComboBoxTTHipFrame.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTHipFrame.Sorted = True
        Me.ComboBoxTTHipFrame.TabIndex = 14
        '
        'CheckBoxGenerateJacksOnRight
        '
        Me.CheckBoxGenerateJacksOnRight.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.CheckBoxGenerateJacksOnRight, 2)
        Me.CheckBoxGenerateJacksOnRight.Location = New System.Drawing.Point(3, 292)
        Me.CheckBoxGenerateJacksOnRight.Name = "CheckBoxGenerateJacksOnRight"
        Me.CheckBoxGenerateJacksOnRight.Size = New System.Drawing.Size(364, 17)
        Me.CheckBoxGenerateJacksOnRight.TabIndex = 3
        Me.CheckBoxGenerateJacksOnRight.Text = "Generate Jack trusses and Corner girders on Right side of Truss System"
        Me.CheckBoxGenerateJacksOnRight.UseVisualStyleBackColor = True
        '
        'CheckBoxGenerateHipFrame
        '
        Me.CheckBoxGenerateHipFrame.AutoSize = True
        Me.CheckBoxGenerateHipFrame.Location = New System.Drawing.Point(3, 219)
        Me.CheckBoxGenerateHipFrame.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateHipFrame.Name = "CheckBoxGenerateHipFrame"
        Me.CheckBoxGenerateHipFrame.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxGenerateHipFrame.TabIndex = 13
        Me.CheckBoxGenerateHipFrame.Text = "Hip frames"
        Me.CheckBoxGenerateHipFrame.UseVisualStyleBackColor = True
        '
        'CheckBoxGenerateJacksOnLeft
        '
        Me.CheckBoxGenerateJacksOnLeft.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.CheckBoxGenerateJacksOnLeft, 2)
        Me.CheckBoxGenerateJacksOnLeft.Location = New System.Drawing.Point(3, 269)
        Me.CheckBoxGenerateJacksOnLeft.Name = "CheckBoxGenerateJacksOnLeft"
        Me.CheckBoxGenerateJacksOnLeft.Size = New System.Drawing.Size(357, 17)
        Me.CheckBoxGenerateJacksOnLeft.TabIndex = 2
        Me.CheckBoxGenerateJacksOnLeft.Text = "Generate Jack trusses and Corner girders on Left side of Truss System"
        Me.CheckBoxGenerateJacksOnLeft.UseVisualStyleBackColor = True
        '
        'ComboBoxTTValley
        '
        Me.ComboBoxTTValley.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTValley.FormattingEnabled = True
        Me.ComboBoxTTValley.Location = New System.Drawing.Point(146, 192)
        Me.ComboBoxTTValley.Name = "ComboBoxTTValley"
        Me.ComboBoxTTValley.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTValley.Sorted = True
        Me.ComboBoxTTValley.TabIndex = 12
        '
        'ComboBoxTTCommon
        '
        Me.ComboBoxTTCommon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTCommon.FormattingEnabled = True
        Me.ComboBoxTTCommon.Location = New System.Drawing.Point(146, 3)
        Me.ComboBoxTTCommon.Name = "ComboBoxTTCommon"
        Me.ComboBoxTTCommon.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTCommon.Sorted = True
        Me.ComboBoxTTCommon.TabIndex = 2
        '
        'ComboBoxTTGable
        '
        Me.ComboBoxTTGable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTGable.FormattingEnabled = True
        Me.ComboBoxTTGable.Location = New System.Drawing.Point(146, 165)
        Me.ComboBoxTTGable.Name = "ComboBoxTTGable"
        Me.ComboBoxTTGable.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTGable.Sorted = True
        Me.ComboBoxTTGable.TabIndex = 10
        '
        'CheckBoxGenerateValley
        '
        Me.CheckBoxGenerateValley.AutoSize = True
        Me.CheckBoxGenerateValley.Location = New System.Drawing.Point(3, 192)
        Me.CheckBoxGenerateValley.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateValley.Name = "CheckBoxGenerateValley"
        Me.CheckBoxGenerateValley.Size = New System.Drawing.Size(90, 17)
        Me.CheckBoxGenerateValley.TabIndex = 11
        Me.CheckBoxGenerateValley.Text = "Valley trusses"
        Me.CheckBoxGenerateValley.UseVisualStyleBackColor = True
        '
        'CheckBoxGenerateHipEnd
        '
        Me.CheckBoxGenerateHipEnd.AutoSize = True
        Me.CheckBoxGenerateHipEnd.Location = New System.Drawing.Point(3, 30)
        Me.CheckBoxGenerateHipEnd.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateHipEnd.Name = "CheckBoxGenerateHipEnd"
        Me.CheckBoxGenerateHipEnd.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxGenerateHipEnd.TabIndex = 3
        Me.CheckBoxGenerateHipEnd.Text = "Hip (Barn) end trusses"
        Me.CheckBoxGenerateHipEnd.UseVisualStyleBackColor = True
        '
        'ComboBoxTTHipGirder
        '
        Me.ComboBoxTTHipGirder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTHipGirder.FormattingEnabled = True
        Me.ComboBoxTTHipGirder.Location = New System.Drawing.Point(146, 111)
        Me.ComboBoxTTHipGirder.Name = "ComboBoxTTHipGirder"
        Me.ComboBoxTTHipGirder.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTHipGirder.Sorted = True
        Me.ComboBoxTTHipGirder.TabIndex = 8
        '
        'CheckBoxCantilever
        '
        Me.CheckBoxCantilever.AutoSize = True
        Me.CheckBoxCantilever.Location = New System.Drawing.Point(3, 246)
        Me.CheckBoxCantilever.Name = "CheckBoxCantilever"
        Me.CheckBoxCantilever.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxCantilever.TabIndex = 0
        Me.CheckBoxCantilever.Text = "Cantilivered trusses"
        Me.CheckBoxCantilever.UseVisualStyleBackColor = True
        '
        'CheckBoxGenerateGable
        '
        Me.CheckBoxGenerateGable.AutoSize = True
        Me.CheckBoxGenerateGable.Location = New System.Drawing.Point(3, 165)
        Me.CheckBoxGenerateGable.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateGable.Name = "CheckBoxGenerateGable"
        Me.CheckBoxGenerateGable.Size = New System.Drawing.Size(111, 17)
        Me.CheckBoxGenerateGable.TabIndex = 9
        Me.CheckBoxGenerateGable.Text = "Gable end trusses"
        Me.CheckBoxGenerateGable.UseVisualStyleBackColor = True
        '
        'ComboBoxTTHipEnd
        '
        Me.ComboBoxTTHipEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTHipEnd.FormattingEnabled = True
        Me.ComboBoxTTHipEnd.Location = New System.Drawing.Point(146, 30)
        Me.ComboBoxTTHipEnd.Name = "ComboBoxTTHipEnd"
        Me.ComboBoxTTHipEnd.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTHipEnd.Sorted = True
        Me.ComboBoxTTHipEnd.TabIndex = 4
        '
        'ComboBoxTTJack
        '
        Me.ComboBoxTTJack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTJack.FormattingEnabled = True
        Me.ComboBoxTTJack.Location = New System.Drawing.Point(146, 57)
        Me.ComboBoxTTJack.Name = "ComboBoxTTJack"
        Me.ComboBoxTTJack.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTJack.Sorted = True
        Me.ComboBoxTTJack.TabIndex = 6
        '
        'CheckBoxGenerateJack
        '
        Me.CheckBoxGenerateJack.AutoSize = True
        Me.CheckBoxGenerateJack.Location = New System.Drawing.Point(3, 57)
        Me.CheckBoxGenerateJack.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateJack.Name = "CheckBoxGenerateJack"
        Me.CheckBoxGenerateJack.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxGenerateJack.TabIndex = 5
        Me.CheckBoxGenerateJack.Text = "Jack trusses"
        Me.CheckBoxGenerateJack.UseVisualStyleBackColor = True
        '
        'CheckBoxGenerateHipGirder
        '
        Me.CheckBoxGenerateHipGirder.AutoSize = True
        Me.CheckBoxGenerateHipGirder.Location = New System.Drawing.Point(3, 111)
        Me.CheckBoxGenerateHipGirder.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.CheckBoxGenerateHipGirder.Name = "CheckBoxGenerateHipGirder"
        Me.CheckBoxGenerateHipGirder.Size = New System.Drawing.Size(122, 17)
        Me.CheckBoxGenerateHipGirder.TabIndex = 7
        Me.CheckBoxGenerateHipGirder.Text = "Corner girder trusses"
        Me.CheckBoxGenerateHipGirder.UseVisualStyleBackColor = True
        '
        'ComboBoxTTJackRafter
        '
        Me.ComboBoxTTJackRafter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTJackRafter.FormattingEnabled = True
        Me.ComboBoxTTJackRafter.Location = New System.Drawing.Point(146, 84)
        Me.ComboBoxTTJackRafter.Name = "ComboBoxTTJackRafter"
        Me.ComboBoxTTJackRafter.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTJackRafter.Sorted = True
        Me.ComboBoxTTJackRafter.TabIndex = 14
        '
        'CheckBoxGenerateJackRafter
        '
        Me.CheckBoxGenerateJackRafter.AutoSize = True
        Me.CheckBoxGenerateJackRafter.Location = New System.Drawing.Point(3, 84)
        Me.CheckBoxGenerateJackRafter.Name = "CheckBoxGenerateJackRafter"
        Me.CheckBoxGenerateJackRafter.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxGenerateJackRafter.TabIndex = 16
        Me.CheckBoxGenerateJackRafter.Text = "Jack rafters"
        Me.CheckBoxGenerateJackRafter.UseVisualStyleBackColor = True
        '
        'CheckBoxGenerateHipGirderRafter
        '
        Me.CheckBoxGenerateHipGirderRafter.AutoSize = True
        Me.CheckBoxGenerateHipGirderRafter.Location = New System.Drawing.Point(3, 138)
        Me.CheckBoxGenerateHipGirderRafter.Name = "CheckBoxGenerateHipGirderRafter"
        Me.CheckBoxGenerateHipGirderRafter.Size = New System.Drawing.Size(118, 17)
        Me.CheckBoxGenerateHipGirderRafter.TabIndex = 15
        Me.CheckBoxGenerateHipGirderRafter.Text = "Corner girder rafters"
        Me.CheckBoxGenerateHipGirderRafter.UseVisualStyleBackColor = True
        '
        'ComboBoxTTHipGirderRafter
        '
        Me.ComboBoxTTHipGirderRafter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTTHipGirderRafter.FormattingEnabled = True
        Me.ComboBoxTTHipGirderRafter.Location = New System.Drawing.Point(146, 138)
        Me.ComboBoxTTHipGirderRafter.Name = "ComboBoxTTHipGirderRafter"
        Me.ComboBoxTTHipGirderRafter.Size = New System.Drawing.Size(446, 21)
        Me.ComboBoxTTHipGirderRafter.Sorted = True
        Me.ComboBoxTTHipGirderRafter.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBox1.Size = New System.Drawing.Size(607, 99)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Truss System"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelTopChordBH, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelTrussSystemName, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSetBackCapt, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSetBack, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSpanCaption, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelSpan, 2, 6)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(356, 67)
        Me.TableLayoutPanel2.TabIndex = 34
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Truss System:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Top Chord:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(250, 18)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "(thickness x depth)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTopChordBH
        '
        Me.LabelTopChordBH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTopChordBH.AutoSize = True
        Me.LabelTopChordBH.Location = New System.Drawing.Point(99, 18)
        Me.LabelTopChordBH.Name = "LabelTopChordBH"
        Me.LabelTopChordBH.Size = New System.Drawing.Size(135, 13)
        Me.LabelTopChordBH.TabIndex = 3
        Me.LabelTopChordBH.Text = "0.000 x 0.000"
        Me.LabelTopChordBH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTrussSystemName
        '
        Me.LabelTrussSystemName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTrussSystemName.AutoSize = True
        Me.LabelTrussSystemName.Location = New System.Drawing.Point(99, 0)
        Me.LabelTrussSystemName.Name = "LabelTrussSystemName"
        Me.LabelTrussSystemName.Size = New System.Drawing.Size(135, 13)
        Me.LabelTrussSystemName.TabIndex = 2
        Me.LabelTrussSystemName.Text = "I_Truss Truss system name"
        Me.LabelTrussSystemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSetBackCapt
        '
        Me.LabelSetBackCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSetBackCapt.AutoSize = True
        Me.LabelSetBackCapt.Location = New System.Drawing.Point(3, 36)
        Me.LabelSetBackCapt.Name = "LabelSetBackCapt"
        Me.LabelSetBackCapt.Size = New System.Drawing.Size(80, 13)
        Me.LabelSetBackCapt.TabIndex = 61
        Me.LabelSetBackCapt.Text = "Set Back:"
        '
        'LabelSetBack
        '
        Me.LabelSetBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSetBack.AutoSize = True
        Me.LabelSetBack.Location = New System.Drawing.Point(99, 36)
        Me.LabelSetBack.Name = "LabelSetBack"
        Me.LabelSetBack.Size = New System.Drawing.Size(135, 13)
        Me.LabelSetBack.TabIndex = 62
        Me.LabelSetBack.Text = " Set back"
        '
        'LabelSpanCaption
        '
        Me.LabelSpanCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSpanCaption.AutoSize = True
        Me.LabelSpanCaption.Location = New System.Drawing.Point(3, 54)
        Me.LabelSpanCaption.Name = "LabelSpanCaption"
        Me.LabelSpanCaption.Size = New System.Drawing.Size(80, 13)
        Me.LabelSpanCaption.TabIndex = 63
        Me.LabelSpanCaption.Text = "Span:"
        '
        'LabelSpan
        '
        Me.LabelSpan.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSpan.AutoSize = True
        Me.LabelSpan.Location = New System.Drawing.Point(99, 54)
        Me.LabelSpan.Name = "LabelSpan"
        Me.LabelSpan.Size = New System.Drawing.Size(135, 13)
        Me.LabelSpan.TabIndex = 64
        Me.LabelSpan.Text = "span"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.CheckBoxAttachTrussToRoofTopFaces)
        Me.GroupBox2.Controls.Add(Me.CheckBoxVerticalWebCut)
        Me.GroupBox2.Controls.Add(Me.CheckBoxCopeTrussesByParams)
        Me.GroupBox2.Controls.Add(Me.TextBoxCopingDistance)
        Me.GroupBox2.Controls.Add(Me.LabelCopingDistance)
        Me.GroupBox2.Controls.Add(Me.CheckBoxNoPitch)
        Me.GroupBox2.Controls.Add(Me.CheckBoxUpdateFromRoof)
        Me.GroupBox2.Controls.Add(Me.CheckBoxCutTrussElements)
        Me.GroupBox2.Controls.Add(Me.CheckBoxLengthenTruss)
        Me.GroupBox2.Controls.Add(Me.CheckBoxUpdateConnections)
        Me.GroupBox2.Controls.Add(Me.CheckBoxCopeTrusses)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 464)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(607, 125)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Truss design settings"
        '
        'CheckBoxAttachTrussToRoofTopFaces
        '
        Me.CheckBoxAttachTrussToRoofTopFaces.AutoSize = True
        Me.CheckBoxAttachTrussToRoofTopFaces.Enabled = False
        Me.CheckBoxAttachTrussToRoofTopFaces.Location = New System.Drawing.Point(6, 65)
        Me.CheckBoxAttachTrussToRoofTopFaces.Name = "CheckBoxAttachTrussToRoofTopFaces"
        Me.CheckBoxAttachTrussToRoofTopFaces.Size = New System.Drawing.Size(162, 17)
        Me.CheckBoxAttachTrussToRoofTopFaces.TabIndex = 17
        Me.CheckBoxAttachTrussToRoofTopFaces.Text = "Attach truss to roof top faces"
        Me.CheckBoxAttachTrussToRoofTopFaces.UseVisualStyleBackColor = True
        '
        'CheckBoxVerticalWebCut
        '
        Me.CheckBoxVerticalWebCut.AutoSize = True
        Me.CheckBoxVerticalWebCut.Enabled = False
        Me.CheckBoxVerticalWebCut.Location = New System.Drawing.Point(6, 42)
        Me.CheckBoxVerticalWebCut.Name = "CheckBoxVerticalWebCut"
        Me.CheckBoxVerticalWebCut.Size = New System.Drawing.Size(183, 17)
        Me.CheckBoxVerticalWebCut.TabIndex = 19
        Me.CheckBoxVerticalWebCut.Text = "Use vertical cutting type for webs"
        Me.CheckBoxVerticalWebCut.UseVisualStyleBackColor = True
        '
        'CheckBoxCopeTrussesByParams
        '
        Me.CheckBoxCopeTrussesByParams.AutoSize = True
        Me.CheckBoxCopeTrussesByParams.Enabled = False
        Me.CheckBoxCopeTrussesByParams.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxCopeTrussesByParams.Name = "CheckBoxCopeTrussesByParams"
        Me.CheckBoxCopeTrussesByParams.Size = New System.Drawing.Size(190, 17)
        Me.CheckBoxCopeTrussesByParams.TabIndex = 18
        Me.CheckBoxCopeTrussesByParams.Text = "Cope truss elements by parameters"
        Me.CheckBoxCopeTrussesByParams.UseVisualStyleBackColor = True
        '
        'TextBoxCopingDistance
        '
        Me.TextBoxCopingDistance.Enabled = False
        Me.TextBoxCopingDistance.Location = New System.Drawing.Point(461, 43)
        Me.TextBoxCopingDistance.Name = "TextBoxCopingDistance"
        Me.TextBoxCopingDistance.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxCopingDistance.TabIndex = 5
        Me.TextBoxCopingDistance.Visible = False
        '
        'LabelCopingDistance
        '
        Me.LabelCopingDistance.AutoSize = True
        Me.LabelCopingDistance.Location = New System.Drawing.Point(367, 47)
        Me.LabelCopingDistance.Name = "LabelCopingDistance"
        Me.LabelCopingDistance.Size = New System.Drawing.Size(88, 13)
        Me.LabelCopingDistance.TabIndex = 4
        Me.LabelCopingDistance.Text = "Coping Distance:"
        Me.LabelCopingDistance.Visible = False
        '
        'CheckBoxNoPitch
        '
        Me.CheckBoxNoPitch.AutoSize = True
        Me.CheckBoxNoPitch.Enabled = False
        Me.CheckBoxNoPitch.Location = New System.Drawing.Point(224, 66)
        Me.CheckBoxNoPitch.Name = "CheckBoxNoPitch"
        Me.CheckBoxNoPitch.Size = New System.Drawing.Size(68, 17)
        Me.CheckBoxNoPitch.TabIndex = 1
        Me.CheckBoxNoPitch.Text = "Pitch = 0"
        Me.CheckBoxNoPitch.UseVisualStyleBackColor = True
        '
        'CheckBoxUpdateFromRoof
        '
        Me.CheckBoxUpdateFromRoof.AutoSize = True
        Me.CheckBoxUpdateFromRoof.Enabled = False
        Me.CheckBoxUpdateFromRoof.Location = New System.Drawing.Point(493, 30)
        Me.CheckBoxUpdateFromRoof.Name = "CheckBoxUpdateFromRoof"
        Me.CheckBoxUpdateFromRoof.Size = New System.Drawing.Size(105, 17)
        Me.CheckBoxUpdateFromRoof.TabIndex = 0
        Me.CheckBoxUpdateFromRoof.Text = "Update from roof"
        Me.CheckBoxUpdateFromRoof.UseVisualStyleBackColor = True
        Me.CheckBoxUpdateFromRoof.Visible = False
        '
        'CheckBoxCutTrussElements
        '
        Me.CheckBoxCutTrussElements.AutoSize = True
        Me.CheckBoxCutTrussElements.Enabled = False
        Me.CheckBoxCutTrussElements.Location = New System.Drawing.Point(370, 89)
        Me.CheckBoxCutTrussElements.Name = "CheckBoxCutTrussElements"
        Me.CheckBoxCutTrussElements.Size = New System.Drawing.Size(142, 17)
        Me.CheckBoxCutTrussElements.TabIndex = 0
        Me.CheckBoxCutTrussElements.Text = "Cut/Cope truss elements"
        Me.CheckBoxCutTrussElements.UseVisualStyleBackColor = True
        Me.CheckBoxCutTrussElements.Visible = False
        '
        'CheckBoxLengthenTruss
        '
        Me.CheckBoxLengthenTruss.AutoSize = True
        Me.CheckBoxLengthenTruss.Checked = True
        Me.CheckBoxLengthenTruss.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxLengthenTruss.Enabled = False
        Me.CheckBoxLengthenTruss.Location = New System.Drawing.Point(221, 89)
        Me.CheckBoxLengthenTruss.Name = "CheckBoxLengthenTruss"
        Me.CheckBoxLengthenTruss.Size = New System.Drawing.Size(131, 17)
        Me.CheckBoxLengthenTruss.TabIndex = 0
        Me.CheckBoxLengthenTruss.Text = "Update truss elements"
        Me.CheckBoxLengthenTruss.UseVisualStyleBackColor = True
        Me.CheckBoxLengthenTruss.Visible = False
        '
        'CheckBoxUpdateConnections
        '
        Me.CheckBoxUpdateConnections.AutoSize = True
        Me.CheckBoxUpdateConnections.Enabled = False
        Me.CheckBoxUpdateConnections.Location = New System.Drawing.Point(412, 69)
        Me.CheckBoxUpdateConnections.Name = "CheckBoxUpdateConnections"
        Me.CheckBoxUpdateConnections.Size = New System.Drawing.Size(147, 17)
        Me.CheckBoxUpdateConnections.TabIndex = 0
        Me.CheckBoxUpdateConnections.Text = "Update truss connections"
        Me.CheckBoxUpdateConnections.UseVisualStyleBackColor = True
        Me.CheckBoxUpdateConnections.Visible = False
        '
        'CheckBoxCopeTrusses
        '
        Me.CheckBoxCopeTrusses.AutoSize = True
        Me.CheckBoxCopeTrusses.Enabled = False
        Me.CheckBoxCopeTrusses.Location = New System.Drawing.Point(224, 46)
        Me.CheckBoxCopeTrusses.Name = "CheckBoxCopeTrusses"
        Me.CheckBoxCopeTrusses.Size = New System.Drawing.Size(87, 17)
        Me.CheckBoxCopeTrusses.TabIndex = 0
        Me.CheckBoxCopeTrusses.Text = "Cope trusses"
        Me.CheckBoxCopeTrusses.UseVisualStyleBackColor = True
        Me.CheckBoxCopeTrusses.Visible = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBoxGenerate, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel1, 0, 3)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 3, 12, 8)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(613, 627)
        Me.TableLayoutPanel4.TabIndex = 34
        '
        'DialogGenerateTrusses
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(643, 623)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogGenerateTrusses"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Generate Trusses"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxGenerate.ResumeLayout(False)
        Me.GroupBoxGenerate.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents CheckBoxGenerateCommon As CheckBox
    Friend WithEvents GroupBoxGenerate As GroupBox
    Friend WithEvents CheckBoxGenerateHipGirder As CheckBox
    Friend WithEvents CheckBoxGenerateJack As CheckBox
    Friend WithEvents CheckBoxGenerateHipEnd As CheckBox
    Friend WithEvents CheckBoxGenerateValley As CheckBox
    Friend WithEvents CheckBoxGenerateGable As CheckBox
    Friend WithEvents CheckBoxGenerateHipFrame As CheckBox
    Friend WithEvents ComboBoxTTCommon As ComboBox
    Friend WithEvents ComboBoxTTHipEnd As ComboBox
    Friend WithEvents ComboBoxTTHipFrame As ComboBox
    Friend WithEvents ComboBoxTTValley As ComboBox
    Friend WithEvents ComboBoxTTGable As ComboBox
    Friend WithEvents ComboBoxTTHipGirder As ComboBox
    Friend WithEvents ComboBoxTTJack As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents LabelTopChordBH As Label
    Friend WithEvents LabelTrussSystemName As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CheckBoxCantilever As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents CheckBoxNoPitch As CheckBox
    Friend WithEvents CheckBoxGenerateJacksOnRight As CheckBox
    Friend WithEvents CheckBoxGenerateJacksOnLeft As CheckBox
    Friend WithEvents CheckBoxGenerateHipGirderRafter As CheckBox
    Friend WithEvents ComboBoxTTJackRafter As ComboBox
    Friend WithEvents CheckBoxGenerateJackRafter As CheckBox
    Friend WithEvents ComboBoxTTHipGirderRafter As ComboBox
    Friend WithEvents CheckBoxCopeTrusses As CheckBox
    Friend WithEvents CheckBoxUpdateFromRoof As CheckBox
    Friend WithEvents CheckBoxUpdateConnections As CheckBox
    Friend WithEvents TextBoxCopingDistance As TextBox
    Friend WithEvents LabelCopingDistance As Label
    Friend WithEvents CheckBoxLengthenTruss As CheckBox
    Friend WithEvents LabelSetBackCapt As Label
    Friend WithEvents LabelSetBack As Label
    Friend WithEvents LabelSpanCaption As Label
    Friend WithEvents LabelSpan As Label
    Friend WithEvents CheckBoxCutTrussElements As CheckBox
    Friend WithEvents CheckBoxAttachTrussToRoofTopFaces As CheckBox
    Friend WithEvents CheckBoxVerticalWebCut As CheckBox
    Friend WithEvents CheckBoxCopeTrussesByParams As CheckBox
End Class
