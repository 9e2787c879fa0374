Namespace Tallenex.Mui.Inner

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class MuiExceptionHandlerForm
        Inherits Tallenex.Mui.Forms.MuiForm

        'Form overrides dispose to clean up the component list.
        <Diagnostics.DebuggerNonUserCode()>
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
        <Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
            Me.ButtonClose = New Tallenex.Mui.Forms.MuiButton()
            Me.LabelErrorOccured = New Tallenex.Mui.Forms.MuiLabel()
            Me.LabelContactSupport = New Tallenex.Mui.Forms.MuiLabel()
            Me.SuspendLayout()
            '
            'RichTextBox1
            '
            Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.RichTextBox1.Location = New System.Drawing.Point(13, 64)
            Me.RichTextBox1.Name = "RichTextBox1"
            Me.RichTextBox1.Size = New System.Drawing.Size(468, 235)
            Me.RichTextBox1.TabIndex = 0
            Me.RichTextBox1.Text = ""
            '
            'ButtonClose
            '
            Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.ButtonClose.AutoSize = True
            Me.ButtonClose.Location = New System.Drawing.Point(406, 314)
            Me.ButtonClose.Name = "ButtonClose"
            Me.ButtonClose.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
            Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
            Me.ButtonClose.TabIndex = 2
            Me.ButtonClose.Text = "Close"
            Me.ButtonClose.UseVisualStyleBackColor = True
            '
            'LabelErrorOccured
            '
            Me.LabelErrorOccured.AutoSize = True
            Me.LabelErrorOccured.Location = New System.Drawing.Point(13, 15)
            Me.LabelErrorOccured.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
            Me.LabelErrorOccured.Name = "LabelErrorOccured"
            Me.LabelErrorOccured.Size = New System.Drawing.Size(128, 13)
            Me.LabelErrorOccured.TabIndex = 3
            Me.LabelErrorOccured.Text = "Unhandled error occured."
            '
            'LabelContactSupport
            '
            Me.LabelContactSupport.AutoSize = True
            Me.LabelContactSupport.Location = New System.Drawing.Point(13, 38)
            Me.LabelContactSupport.Margin = New System.Windows.Forms.Padding(3, 5, 3, 10)
            Me.LabelContactSupport.Name = "LabelContactSupport"
            Me.LabelContactSupport.Size = New System.Drawing.Size(336, 13)
            Me.LabelContactSupport.TabIndex = 4
            Me.LabelContactSupport.Text = "Please contact support (support@vendor.example). Attach this error text."
            '
            'MuiExceptionHandlerForm
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(494, 350)
            Me.Controls.Add(Me.LabelContactSupport)
            Me.Controls.Add(Me.LabelErrorOccured)
            Me.Controls.Add(Me.ButtonClose)
            Me.Controls.Add(Me.RichTextBox1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
            Me.MuiResource = "Tallenex.Mui"
            Me.Name = "MuiExceptionHandlerForm"
            Me.Padding = New System.Windows.Forms.Padding(10)
            Me.Text = "Unhandled error"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
        Friend WithEvents ButtonClose As Tallenex.Mui.Forms.MuiButton
        Friend WithEvents LabelErrorOccured As Tallenex.Mui.Forms.MuiLabel
        Friend WithEvents LabelContactSupport As Tallenex.Mui.Forms.MuiLabel
    End Class

End Namespace
