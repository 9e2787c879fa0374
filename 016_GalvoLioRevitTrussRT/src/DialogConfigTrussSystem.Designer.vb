<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogConfigTrussSystem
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Truncated - BE-HR-JR-SB35-W35-TCH90")
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ComboBoxFilterBySystemType = New System.Windows.Forms.ComboBox()
        Me.ListViewTypes = New System.Windows.Forms.ListView()
        Me.ColumnMain = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ComboBoxTopChord = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxEndType = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonTrussDatabase = New System.Windows.Forms.Button()
        Me.CheckBoxHipGirderTrusses = New System.Windows.Forms.CheckBox()
        Me.CheckBoxJackTruss = New System.Windows.Forms.CheckBox()
        Me.TextBoxSetBack = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxSystemType = New System.Windows.Forms.ComboBox()
        Me.ButtonCreateModifyCancel = New System.Windows.Forms.Button()
        Me.ButtonCreateModifyOK = New System.Windows.Forms.Button()
        Me.TextBoxTypeName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonCreate = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ButtonModify = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelTypeImages = New System.Windows.Forms.Panel()
        Me.PictureBoxTypeImage = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBoxRotateTopChord = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelTypeImages.SuspendLayout()
        CType(Me.PictureBoxTypeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OK_Button.Location = New System.Drawing.Point(617, 572)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'ComboBoxFilterBySystemType
        '
        Me.ComboBoxFilterBySystemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilterBySystemType.FormattingEnabled = True
        Me.ComboBoxFilterBySystemType.Location = New System.Drawing.Point(83, 16)
        Me.ComboBoxFilterBySystemType.Name = "ComboBoxFilterBySystemType"
        Me.ComboBoxFilterBySystemType.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxFilterBySystemType.Sorted = True
        Me.ComboBoxFilterBySystemType.TabIndex = 1
        '
        'ListViewTypes
        '
        Me.ListViewTypes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnMain})
        Me.ListViewTypes.FullRowSelect = True
        Me.ListViewTypes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewTypes.HideSelection = False
        Me.ListViewTypes.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.ListViewTypes.Location = New System.Drawing.Point(6, 43)
        Me.ListViewTypes.Name = "ListViewTypes"
        Me.ListViewTypes.Size = New System.Drawing.Size(248, 204)
        Me.ListViewTypes.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewTypes.TabIndex = 2
        Me.ListViewTypes.UseCompatibleStateImageBehavior = False
        Me.ListViewTypes.View = System.Windows.Forms.View.Details
        '
        'ColumnMain
        '
        Me.ColumnMain.Width = 223
        '
        'ComboBoxTopChord
        '
        Me.ComboBoxTopChord.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTopChord.FormattingEnabled = True
        Me.ComboBoxTopChord.Location = New System.Drawing.Point(101, 162)
        Me.ComboBoxTopChord.Name = "ComboBoxTopChord"
        Me.ComboBoxTopChord.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxTopChord.Sorted = True
        Me.ComboBoxTopChord.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBoxEndType)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ButtonTrussDatabase)
        Me.GroupBox1.Controls.Add(Me.CheckBoxHipGirderTrusses)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRotateTopChord)
        Me.GroupBox1.Controls.Add(Me.CheckBoxJackTruss)
        Me.GroupBox1.Controls.Add(Me.TextBoxSetBack)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSystemType)
        Me.GroupBox1.Controls.Add(Me.ButtonCreateModifyCancel)
        Me.GroupBox1.Controls.Add(Me.ButtonCreateModifyOK)
        Me.GroupBox1.Controls.Add(Me.TextBoxTypeName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTopChord)
        Me.GroupBox1.Location = New System.Drawing.Point(278, 278)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 282)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Type configuration"
        '
        'ComboBoxEndType
        '
        Me.ComboBoxEndType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEndType.FormattingEnabled = True
        Me.ComboBoxEndType.Location = New System.Drawing.Point(101, 80)
        Me.ComboBoxEndType.Name = "ComboBoxEndType"
        Me.ComboBoxEndType.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxEndType.Sorted = True
        Me.ComboBoxEndType.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(39, 83)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "End type"
        '
        'ButtonTrussDatabase
        '
        Me.ButtonTrussDatabase.Location = New System.Drawing.Point(148, 189)
        Me.ButtonTrussDatabase.Name = "ButtonTrussDatabase"
        Me.ButtonTrussDatabase.Size = New System.Drawing.Size(123, 20)
        Me.ButtonTrussDatabase.TabIndex = 12
        Me.ButtonTrussDatabase.Text = "Truss database"
        Me.ButtonTrussDatabase.UseVisualStyleBackColor = True
        '
        'CheckBoxHipGirderTrusses
        '
        Me.CheckBoxHipGirderTrusses.AutoSize = True
        Me.CheckBoxHipGirderTrusses.Location = New System.Drawing.Point(101, 134)
        Me.CheckBoxHipGirderTrusses.Name = "CheckBoxHipGirderTrusses"
        Me.CheckBoxHipGirderTrusses.Size = New System.Drawing.Size(124, 17)
        Me.CheckBoxHipGirderTrusses.TabIndex = 10
        Me.CheckBoxHipGirderTrusses.Text = "Corner Girder trusses"
        Me.CheckBoxHipGirderTrusses.UseVisualStyleBackColor = True
        '
        'CheckBoxJackTruss
        '
        Me.CheckBoxJackTruss.AutoSize = True
        Me.CheckBoxJackTruss.Location = New System.Drawing.Point(101, 111)
        Me.CheckBoxJackTruss.Name = "CheckBoxJackTruss"
        Me.CheckBoxJackTruss.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxJackTruss.TabIndex = 9
        Me.CheckBoxJackTruss.Text = "Jack Trusses"
        Me.CheckBoxJackTruss.UseVisualStyleBackColor = True
        '
        'TextBoxSetBack
        '
        Me.TextBoxSetBack.Location = New System.Drawing.Point(101, 223)
        Me.TextBoxSetBack.Name = "TextBoxSetBack"
        Me.TextBoxSetBack.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxSetBack.TabIndex = 13
        Me.TextBoxSetBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 226)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "SetBack"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(277, 193)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "(thickness x depth)"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 165)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Top CHord"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "System type"
        '
        'ComboBoxSystemType
        '
        Me.ComboBoxSystemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSystemType.FormattingEnabled = True
        Me.ComboBoxSystemType.Location = New System.Drawing.Point(101, 53)
        Me.ComboBoxSystemType.Name = "ComboBoxSystemType"
        Me.ComboBoxSystemType.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxSystemType.Sorted = True
        Me.ComboBoxSystemType.TabIndex = 7
        '
        'ButtonCreateModifyCancel
        '
        Me.ButtonCreateModifyCancel.Location = New System.Drawing.Point(191, 249)
        Me.ButtonCreateModifyCancel.Name = "ButtonCreateModifyCancel"
        Me.ButtonCreateModifyCancel.Size = New System.Drawing.Size(80, 23)
        Me.ButtonCreateModifyCancel.TabIndex = 15
        Me.ButtonCreateModifyCancel.Text = "Cancel"
        Me.ButtonCreateModifyCancel.UseVisualStyleBackColor = True
        '
        'ButtonCreateModifyOK
        '
        Me.ButtonCreateModifyOK.Location = New System.Drawing.Point(101, 249)
        Me.ButtonCreateModifyOK.Name = "ButtonCreateModifyOK"
        Me.ButtonCreateModifyOK.Size = New System.Drawing.Size(80, 23)
        Me.ButtonCreateModifyOK.TabIndex = 14
        Me.ButtonCreateModifyOK.Text = "Apply"
        Me.ButtonCreateModifyOK.UseVisualStyleBackColor = True
        '
        'TextBoxTypeName
        '
        Me.TextBoxTypeName.Location = New System.Drawing.Point(101, 19)
        Me.TextBoxTypeName.Name = "TextBoxTypeName"
        Me.TextBoxTypeName.Size = New System.Drawing.Size(280, 20)
        Me.TextBoxTypeName.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 22)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Type name"
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.Location = New System.Drawing.Point(174, 253)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(78, 23)
        Me.ButtonDelete.TabIndex = 5
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonCreate
        '
        Me.ButtonCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCreate.Location = New System.Drawing.Point(6, 253)
        Me.ButtonCreate.Name = "ButtonCreate"
        Me.ButtonCreate.Size = New System.Drawing.Size(78, 23)
        Me.ButtonCreate.TabIndex = 3
        Me.ButtonCreate.Text = "Create"
        Me.ButtonCreate.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonModify)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ButtonDelete)
        Me.GroupBox2.Controls.Add(Me.ButtonCreate)
        Me.GroupBox2.Controls.Add(Me.ListViewTypes)
        Me.GroupBox2.Controls.Add(Me.ComboBoxFilterBySystemType)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 278)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 282)
        Me.GroupBox2.TabIndex = 57
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Types"
        '
        'ButtonModify
        '
        Me.ButtonModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonModify.Location = New System.Drawing.Point(90, 253)
        Me.ButtonModify.Name = "ButtonModify"
        Me.ButtonModify.Size = New System.Drawing.Size(78, 23)
        Me.ButtonModify.TabIndex = 4
        Me.ButtonModify.Text = "Modify"
        Me.ButtonModify.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "System type"
        '
        'PanelTypeImages
        '
        Me.PanelTypeImages.BackColor = System.Drawing.Color.White
        Me.PanelTypeImages.Controls.Add(Me.PictureBoxTypeImage)
        Me.PanelTypeImages.Controls.Add(Me.Label8)
        Me.PanelTypeImages.Location = New System.Drawing.Point(12, 12)
        Me.PanelTypeImages.Name = "PanelTypeImages"
        Me.PanelTypeImages.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelTypeImages.Size = New System.Drawing.Size(670, 260)
        Me.PanelTypeImages.TabIndex = 58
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
        'CheckBoxRotateTopChord
        '
        Me.CheckBoxRotateTopChord.AutoSize = True
        Me.CheckBoxRotateTopChord.Location = New System.Drawing.Point(277, 164)
        Me.CheckBoxRotateTopChord.Name = "CheckBoxRotateTopChord"
        Me.CheckBoxRotateTopChord.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxRotateTopChord.TabIndex = 9
        Me.CheckBoxRotateTopChord.Text = "Rotate"
        Me.CheckBoxRotateTopChord.UseVisualStyleBackColor = True
        '
        'DialogConfigTrussSystem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(696, 607)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.PanelTypeImages)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogConfigTrussSystem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Truss system configuration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelTypeImages.ResumeLayout(False)
        Me.PanelTypeImages.PerformLayout()
        CType(Me.PictureBoxTypeImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As Button
    Friend WithEvents ComboBoxFilterBySystemType As ComboBox
    Friend WithEvents ListViewTypes As ListView
    Friend WithEvents ColumnMain As ColumnHeader
    Friend WithEvents ComboBoxTopChord As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ComboBoxSystemType As ComboBox
    Friend WithEvents ButtonDelete As Button
    Friend WithEvents ButtonCreate As Button
    Friend WithEvents TextBoxTypeName As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ButtonCreateModifyCancel As Button
    Friend WithEvents ButtonCreateModifyOK As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PanelTypeImages As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxSetBack As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CheckBoxHipGirderTrusses As CheckBox
    Friend WithEvents CheckBoxJackTruss As CheckBox
    Friend WithEvents ButtonModify As Button
    Friend WithEvents ButtonTrussDatabase As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBoxEndType As ComboBox
    Friend WithEvents PictureBoxTypeImage As PictureBox
    Friend WithEvents CheckBoxRotateTopChord As CheckBox
End Class
