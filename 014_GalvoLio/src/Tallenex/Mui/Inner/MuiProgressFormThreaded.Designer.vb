Namespace Tallenex.Mui.Inner
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MuiProgressFormThreaded
    Inherits Tallenex.Mui.Forms.MuiForm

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
        LabelStatus = New Label()
        ProgressBarProgress = New ProgressBar()
        LabelComment = New Label()
        ButtonCancel = New Forms.MuiButton()
        TableLayoutPanel1 = New TableLayoutPanel()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' LabelStatus
        ' 
        LabelStatus.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        LabelStatus.AutoSize = True
        LabelStatus.Location = New Point(3, 33)
        LabelStatus.Name = "LabelStatus"
        LabelStatus.Size = New Size(63, 13)
        LabelStatus.TabIndex = 0
        LabelStatus.Text = "LabelStatus"
        ' 
        ' ProgressBarProgress
        ' 
        ProgressBarProgress.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        ProgressBarProgress.Location = New Point(3, 51)
        ProgressBarProgress.Margin = New Padding(3, 5, 3, 5)
        ProgressBarProgress.Name = "ProgressBarProgress"
        ProgressBarProgress.Size = New Size(364, 23)
        ProgressBarProgress.Step = 1
        ProgressBarProgress.Style = ProgressBarStyle.Marquee
        ProgressBarProgress.TabIndex = 2
        ' 
        ' LabelComment
        ' 
        LabelComment.AutoSize = True
        LabelComment.ForeColor = Color.DimGray
        LabelComment.Location = New Point(3, 79)
        LabelComment.Name = "LabelComment"
        LabelComment.Size = New Size(77, 13)
        LabelComment.TabIndex = 7
        LabelComment.Text = "LabelComment"
        ' 
        ' ButtonCancel
        ' 
        ButtonCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        ButtonCancel.AutoSize = True
        ButtonCancel.Location = New Point(287, 102)
        ButtonCancel.MuiVariant = "Cancel"
        ButtonCancel.Name = "ButtonCancel"
        ButtonCancel.Padding = New Padding(10, 0, 10, 0)
        ButtonCancel.Size = New Size(80, 21)
        ButtonCancel.TabIndex = 8
        ButtonCancel.Text = "Cancel"
        ButtonCancel.UseVisualStyleBackColor = True
        ButtonCancel.Visible = False
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(LabelStatus, 0, 1)
        TableLayoutPanel1.Controls.Add(ButtonCancel, 0, 4)
        TableLayoutPanel1.Controls.Add(ProgressBarProgress, 0, 2)
        TableLayoutPanel1.Controls.Add(LabelComment, 0, 3)
        TableLayoutPanel1.Location = New Point(12, 12)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 5
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(370, 126)
        TableLayoutPanel1.TabIndex = 9
        ' 
        ' MuiProgressFormThreaded
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(394, 150)
        Controls.Add(TableLayoutPanel1)
        Cursor = Cursors.WaitCursor
        FormBorderStyle = FormBorderStyle.FixedDialog
        Location = New Point(50, 50)
        MaximizeBox = False
        MinimizeBox = False
        MuiResource = "Tallenex.Mui"
        Name = "MuiProgressFormThreaded"
        StartPosition = FormStartPosition.Manual
        Text = "..."
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents LabelStatus As Label
    Friend WithEvents ProgressBarProgress As ProgressBar
    Friend WithEvents LabelComment As Label
    Friend WithEvents ButtonCancel As Forms.MuiButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
End Namespace
