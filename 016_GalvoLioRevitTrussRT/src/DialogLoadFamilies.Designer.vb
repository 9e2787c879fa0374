<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogLoadFamilies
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
        TableLayoutPanel1 = New TableLayoutPanel()
        ButtonOK = New Button()
        ButtonCancel = New Button()
        GroupBox3 = New GroupBox()
        TableLayoutPanel3 = New TableLayoutPanel()
        Label1 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        Label8 = New Label()
        Label15 = New Label()
        GroupBoxSchedules = New GroupBox()
        LabelSchedulesNote = New Label()
        TableLayoutPanel5 = New TableLayoutPanel()
        TableLayoutPanel6 = New TableLayoutPanel()
        GroupBox1 = New GroupBox()
        Label2 = New Label()
        TableLayoutPanel1.SuspendLayout()
        GroupBox3.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        GroupBoxSchedules.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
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
        TableLayoutPanel1.Controls.Add(ButtonCancel, 1, 0)
        TableLayoutPanel1.Location = New Point(321, 305)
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
        ' ButtonCancel
        ' 
        ButtonCancel.Anchor = AnchorStyles.None
        ButtonCancel.DialogResult = DialogResult.Cancel
        ButtonCancel.Location = New Point(76, 3)
        ButtonCancel.Name = "ButtonCancel"
        ButtonCancel.Size = New Size(67, 23)
        ButtonCancel.TabIndex = 1
        ButtonCancel.Text = "Cancel"
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox3.AutoSize = True
        GroupBox3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBox3.Controls.Add(TableLayoutPanel3)
        GroupBox3.Location = New Point(3, 3)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(449, 102)
        GroupBox3.TabIndex = 9
        GroupBox3.TabStop = False
        GroupBox3.Text = "Visibility of elements"
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel3.ColumnCount = 4
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(Label1, 0, 2)
        TableLayoutPanel3.Controls.Add(Label4, 1, 0)
        TableLayoutPanel3.Controls.Add(Label5, 1, 1)
        TableLayoutPanel3.Controls.Add(Label6, 2, 1)
        TableLayoutPanel3.Controls.Add(Label7, 3, 1)
        TableLayoutPanel3.Controls.Add(Label8, 2, 2)
        TableLayoutPanel3.Controls.Add(Label15, 0, 0)
        TableLayoutPanel3.Location = New Point(6, 19)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 3
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel3.Size = New Size(288, 64)
        TableLayoutPanel3.TabIndex = 8
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(4, 43)
        Label1.Name = "Label1"
        Label1.Size = New Size(148, 20)
        Label1.TabIndex = 0
        Label1.Text = "Visibility of Truss System Grids"
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label4.AutoSize = True
        TableLayoutPanel3.SetColumnSpan(Label4, 3)
        Label4.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(186))
        Label4.Location = New Point(159, 1)
        Label4.Name = "Label4"
        Label4.Size = New Size(125, 20)
        Label4.TabIndex = 3
        Label4.Text = "Detail Level"
        Label4.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label5.AutoSize = True
        Label5.Location = New Point(159, 22)
        Label5.Name = "Label5"
        Label5.Size = New Size(40, 20)
        Label5.TabIndex = 4
        Label5.Text = "Coarse"
        Label5.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label6.AutoSize = True
        Label6.Location = New Point(206, 22)
        Label6.Name = "Label6"
        Label6.Size = New Size(44, 20)
        Label6.TabIndex = 5
        Label6.Text = "Medium"
        Label6.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label7.AutoSize = True
        Label7.Location = New Point(257, 22)
        Label7.Name = "Label7"
        Label7.Size = New Size(27, 20)
        Label7.TabIndex = 6
        Label7.Text = "Fine"
        Label7.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label8
        ' 
        Label8.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label8.AutoSize = True
        Label8.Location = New Point(206, 43)
        Label8.Name = "Label8"
        Label8.Size = New Size(44, 20)
        Label8.TabIndex = 7
        Label8.Text = "X"
        Label8.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label15
        ' 
        Label15.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label15.AutoSize = True
        Label15.Location = New Point(1, 1)
        Label15.Margin = New Padding(0)
        Label15.Name = "Label15"
        TableLayoutPanel3.SetRowSpan(Label15, 2)
        Label15.Size = New Size(154, 41)
        Label15.TabIndex = 10
        ' 
        ' GroupBoxSchedules
        ' 
        GroupBoxSchedules.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxSchedules.AutoSize = True
        GroupBoxSchedules.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBoxSchedules.Controls.Add(LabelSchedulesNote)
        GroupBoxSchedules.Location = New Point(3, 235)
        GroupBoxSchedules.Name = "GroupBoxSchedules"
        GroupBoxSchedules.Size = New Size(449, 58)
        GroupBoxSchedules.TabIndex = 10
        GroupBoxSchedules.TabStop = False
        GroupBoxSchedules.Text = "Schedules"
        ' 
        ' LabelSchedulesNote
        ' 
        LabelSchedulesNote.AutoSize = True
        LabelSchedulesNote.Location = New Point(6, 16)
        LabelSchedulesNote.MaximumSize = New Size(340, 0)
        LabelSchedulesNote.MinimumSize = New Size(290, 0)
        LabelSchedulesNote.Name = "LabelSchedulesNote"
        LabelSchedulesNote.Size = New Size(305, 26)
        LabelSchedulesNote.TabIndex = 0
        LabelSchedulesNote.Text = "Schedule views will automatically loaded form tools4revit library:" & vbCrLf & "{0}"
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.AutoSize = True
        TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel5.ColumnCount = 1
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 470F))
        TableLayoutPanel5.Controls.Add(TableLayoutPanel6, 0, 0)
        TableLayoutPanel5.Controls.Add(TableLayoutPanel1, 0, 1)
        TableLayoutPanel5.Location = New Point(12, 12)
        TableLayoutPanel5.Margin = New Padding(3, 3, 10, 10)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 2
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.Size = New Size(470, 337)
        TableLayoutPanel5.TabIndex = 8
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.AutoSize = True
        TableLayoutPanel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel6.ColumnCount = 1
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 455F))
        TableLayoutPanel6.Controls.Add(GroupBox1, 0, 2)
        TableLayoutPanel6.Controls.Add(GroupBox3, 0, 1)
        TableLayoutPanel6.Controls.Add(GroupBoxSchedules, 0, 3)
        TableLayoutPanel6.Location = New Point(3, 3)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 3
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.Size = New Size(455, 296)
        TableLayoutPanel6.TabIndex = 0
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        GroupBox1.Controls.Add(Label2)
        GroupBox1.ForeColor = Color.Black
        GroupBox1.Location = New Point(3, 111)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(10, 20, 10, 10)
        GroupBox1.Size = New Size(449, 118)
        GroupBox1.TabIndex = 11
        GroupBox1.TabStop = False
        GroupBox1.Text = "Note"
        ' 
        ' Label2
        ' 
        Label2.Dock = DockStyle.Top
        Label2.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(186))
        Label2.Location = New Point(10, 33)
        Label2.Name = "Label2"
        Label2.Size = New Size(429, 75)
        Label2.TabIndex = 0
        Label2.Text = "Installation includes Truss samples." & vbCrLf & vbCrLf & "If you need some specific types of Trusses, which are not included," & vbCrLf & "please order the new Truss types from your local provider. A fee will be applied. " & vbCrLf & vbCrLf
        ' 
        ' DialogLoadFamilies
        ' 
        AcceptButton = ButtonOK
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = ButtonCancel
        ClientSize = New Size(534, 569)
        Controls.Add(TableLayoutPanel5)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(25, 25)
        MaximizeBox = False
        MinimizeBox = False
        Name = "DialogLoadFamilies"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Load Roof Truss families"
        TableLayoutPanel1.ResumeLayout(False)
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        GroupBoxSchedules.ResumeLayout(False)
        GroupBoxSchedules.PerformLayout()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        GroupBox1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents GroupBoxSchedules As GroupBox
    Friend WithEvents LabelSchedulesNote As Label
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
End Class
