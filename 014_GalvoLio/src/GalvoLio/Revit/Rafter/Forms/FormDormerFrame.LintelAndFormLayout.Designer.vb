Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    'HINT: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDormerFrame))
        Me.TextBoxTrimmingStudWidth.GuiMetricMin = 3.0R
        Me.TextBoxTrimmingStudWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxTrimmingStudWidth.GuiValue = 10.279166666666667R
        Me.TextBoxTrimmingStudWidth.Location = New System.Drawing.Point(109, 45)
        Me.TextBoxTrimmingStudWidth.Name = "TextBoxTrimmingStudWidth"
        Me.TextBoxTrimmingStudWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxTrimmingStudWidth.TabIndex = 71
        Me.TextBoxTrimmingStudWidth.Text = "123,350"
        Me.TextBoxTrimmingStudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxLintelPlateDepth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxLintelPlateDepth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLintelPlateDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxLintelPlateDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxLintelPlateDepth.GuiImperialMin = 1.0R
        Me.TextBoxLintelPlateDepth.GuiMetricMin = 3.0R
        Me.TextBoxLintelPlateDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxLintelPlateDepth.GuiValue = 10.279166666666667R
        Me.TextBoxLintelPlateDepth.Location = New System.Drawing.Point(158, 99)
        Me.TextBoxLintelPlateDepth.Name = "TextBoxLintelPlateDepth"
        Me.TextBoxLintelPlateDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxLintelPlateDepth.TabIndex = 76
        Me.TextBoxLintelPlateDepth.Text = "123,350"
        Me.TextBoxLintelPlateDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxJackStudDepth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxJackStudDepth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxJackStudDepth.GuiHardMetricMax = 10000.0R
        Me.TextBoxJackStudDepth.GuiHardMetricMin = 1.0R
        Me.TextBoxJackStudDepth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxJackStudDepth.GuiValue = 10.279166666666667R
        Me.TextBoxJackStudDepth.Location = New System.Drawing.Point(158, 72)
        Me.TextBoxJackStudDepth.Name = "TextBoxJackStudDepth"
        Me.TextBoxJackStudDepth.ReadOnly = True
        Me.TextBoxJackStudDepth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxJackStudDepth.TabIndex = 79
        Me.TextBoxJackStudDepth.Text = "123,350"
        Me.TextBoxJackStudDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxJackStudWidth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxJackStudWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJackStudWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxJackStudWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxJackStudWidth.GuiImperialMin = 1.0R
        Me.TextBoxJackStudWidth.GuiMetricMin = 3.0R
        Me.TextBoxJackStudWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxJackStudWidth.GuiValue = 10.279166666666667R
        Me.TextBoxJackStudWidth.Location = New System.Drawing.Point(109, 72)
        Me.TextBoxJackStudWidth.Name = "TextBoxJackStudWidth"
        Me.TextBoxJackStudWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxJackStudWidth.TabIndex = 72
        Me.TextBoxJackStudWidth.Text = "123,350"
        Me.TextBoxJackStudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxLintelPlateWidth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxLintelPlateWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLintelPlateWidth.GuiHardMetricMax = 10000.0R
        Me.TextBoxLintelPlateWidth.GuiHardMetricMin = 1.0R
        Me.TextBoxLintelPlateWidth.GuiImperialMin = 1.0R
        Me.TextBoxLintelPlateWidth.GuiMetricMin = 3.0R
        Me.TextBoxLintelPlateWidth.GuiUnitType = Tallenex.Gui.MyUnitType.Length
        Me.TextBoxLintelPlateWidth.GuiValue = 10.279166666666667R
        Me.TextBoxLintelPlateWidth.Location = New System.Drawing.Point(109, 99)
        Me.TextBoxLintelPlateWidth.Name = "TextBoxLintelPlateWidth"
        Me.TextBoxLintelPlateWidth.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxLintelPlateWidth.TabIndex = 73
        Me.TextBoxLintelPlateWidth.Text = "123,350"
        Me.TextBoxLintelPlateWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxSillPlateQuantity.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxSillPlateQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSillPlateQuantity.GuiHardMetricMax = 10.0R
        Me.TextBoxSillPlateQuantity.GuiHardMetricMin = 0.0R
        Me.TextBoxSillPlateQuantity.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxSillPlateQuantity.GuiValue = 1.0R
        Me.TextBoxSillPlateQuantity.Location = New System.Drawing.Point(220, 126)
        Me.TextBoxSillPlateQuantity.Name = "TextBoxSillPlateQuantity"
        Me.TextBoxSillPlateQuantity.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxSillPlateQuantity.TabIndex = 83
        Me.TextBoxSillPlateQuantity.Text = "1"
        Me.TextBoxSillPlateQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TableLayoutPanel16.AutoSize = True
        Me.TableLayoutPanel16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.Controls.Add(Me.ButtonLintelPlateConfigurationLess, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.ButtonLintelPlateConfigurationMore, 2, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.TextBoxLintelPlateConfiguration, 1, 0)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(257, 96)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(86, 26)
        Me.TableLayoutPanel16.TabIndex = 61
        Me.ButtonLintelPlateConfigurationLess.AutoSize = True
        Me.ButtonLintelPlateConfigurationLess.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonLintelPlateConfigurationLess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonLintelPlateConfigurationLess.Location = New System.Drawing.Point(3, 3)
        Me.ButtonLintelPlateConfigurationLess.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonLintelPlateConfigurationLess.Name = "ButtonLintelPlateConfigurationLess"
        Me.ButtonLintelPlateConfigurationLess.Size = New System.Drawing.Size(24, 20)
        Me.ButtonLintelPlateConfigurationLess.TabIndex = 0
        Me.ButtonLintelPlateConfigurationLess.Text = "<"
        Me.ButtonLintelPlateConfigurationLess.UseVisualStyleBackColor = True
        Me.ButtonLintelPlateConfigurationMore.AutoSize = True
        Me.ButtonLintelPlateConfigurationMore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonLintelPlateConfigurationMore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonLintelPlateConfigurationMore.Location = New System.Drawing.Point(59, 3)
        Me.ButtonLintelPlateConfigurationMore.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ButtonLintelPlateConfigurationMore.Name = "ButtonLintelPlateConfigurationMore"
        Me.ButtonLintelPlateConfigurationMore.Size = New System.Drawing.Size(24, 20)
        Me.ButtonLintelPlateConfigurationMore.TabIndex = 1
        Me.ButtonLintelPlateConfigurationMore.Text = ">"
        Me.ButtonLintelPlateConfigurationMore.UseVisualStyleBackColor = True
        Me.TextBoxLintelPlateConfiguration.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxLintelPlateConfiguration.GuiHardMetricMax = 4.0R
        Me.TextBoxLintelPlateConfiguration.GuiHardMetricMin = 0.0R
        Me.TextBoxLintelPlateConfiguration.GuiUnitType = Tallenex.Gui.MyUnitType.NumberInt
        Me.TextBoxLintelPlateConfiguration.GuiValue = 0.0R
        Me.TextBoxLintelPlateConfiguration.Location = New System.Drawing.Point(33, 3)
        Me.TextBoxLintelPlateConfiguration.Name = "TextBoxLintelPlateConfiguration"
        Me.TextBoxLintelPlateConfiguration.ReadOnly = True
        Me.TextBoxLintelPlateConfiguration.Size = New System.Drawing.Size(20, 20)
        Me.TextBoxLintelPlateConfiguration.TabIndex = 2
        Me.TextBoxLintelPlateConfiguration.Text = "0"
        Me.TextBoxLintelPlateConfiguration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxLintelPlateConfiguration.Visible = False
        Me.CheckBoxOpeningAdvanced.AutoSize = True
        Me.TableLayoutPanel14.SetColumnSpan(Me.CheckBoxOpeningAdvanced, 2)
        Me.CheckBoxOpeningAdvanced.Location = New System.Drawing.Point(3, 327)
        Me.CheckBoxOpeningAdvanced.Name = "CheckBoxOpeningAdvanced"
        Me.CheckBoxOpeningAdvanced.Size = New System.Drawing.Size(75, 17)
        Me.CheckBoxOpeningAdvanced.TabIndex = 61
        Me.CheckBoxOpeningAdvanced.Text = "Advanced"
        Me.CheckBoxOpeningAdvanced.UseVisualStyleBackColor = True
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(389, 678)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Location = New System.Drawing.Point(3, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonOK.Size = New System.Drawing.Size(70, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(79, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.AutoSize = True
        Me.GroupBox6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.MuiLabel8, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.MuiButton2, 0, 2)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel8.TabIndex = 0
        Me.MuiLabel8.AutoSize = True
        Me.MuiLabel8.Location = New System.Drawing.Point(3, 0)
        Me.MuiLabel8.Name = "MuiLabel8"
        Me.MuiLabel8.Size = New System.Drawing.Size(66, 13)
        Me.MuiLabel8.TabIndex = 59
        Me.MuiLabel8.Text = "Pick beam..."
        Me.MuiButton2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MuiButton2.AutoSize = True
        Me.MuiButton2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MuiButton2.Location = New System.Drawing.Point(76, 60)
        Me.MuiButton2.MaximumSize = New System.Drawing.Size(0, 20)
        Me.MuiButton2.Name = "MuiButton2"
        Me.MuiButton2.Size = New System.Drawing.Size(47, 20)
        Me.MuiButton2.TabIndex = 58
        Me.MuiButton2.Text = "Pick..."
        Me.MuiButton2.UseVisualStyleBackColor = True
        Me.MuiLabel9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MuiLabel9.AutoSize = True
        Me.MuiLabel9.Location = New System.Drawing.Point(3, 13)
        Me.MuiLabel9.Name = "MuiLabel9"
        Me.MuiLabel9.Size = New System.Drawing.Size(66, 13)
        Me.MuiLabel9.TabIndex = 60
        Me.MuiLabel9.Text = "Pick beam..."
        Me.ImageListFramingType.ImageStream = CType(resources.GetObject("ImageListFramingType.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListFramingType.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListFramingType.Images.SetKeyName(0, "FramingType_0_Panel.png")
        Me.ImageListFramingType.Images.SetKeyName(1, "FramingType_1_Frame.png")
        Me.ImageListFramingType.Images.SetKeyName(2, "FramingType_2_Set.png")
        Me.ImageListLintelConfig.ImageStream = CType(resources.GetObject("ImageListLintelConfig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLintelConfig.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLintelConfig.Images.SetKeyName(0, "LintelConfig_0.png")
        Me.ImageListLintelConfig.Images.SetKeyName(1, "LintelConfig_1.png")
        Me.ImageListLintelConfig.Images.SetKeyName(2, "LintelConfig_2.png")
        Me.ImageListLintelConfig.Images.SetKeyName(3, "LintelConfig_3.png")
        Me.ImageListLintelConfig.Images.SetKeyName(4, "LintelConfig_4.png")
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1446, 887)
        Me.Controls.Add(Me.TableLayoutPanelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MuiResource = "&Forms"
        Me.Name = "FormDormerFrame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Dormer Frame"
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.TableLayoutPanelMain.PerformLayout()
        Me.GroupBoxFrameType.ResumeLayout(False)
        Me.GroupBoxFrameType.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPagePosition.ResumeLayout(False)
        Me.TabPagePosition.PerformLayout()
        Me.GroupBoxFramePosition.ResumeLayout(False)
        Me.GroupBoxFramePosition.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanelFramePitchRight.ResumeLayout(False)
        Me.TableLayoutPanelFramePitchRight.PerformLayout()
        Me.TableLayoutPanelFramePitch.ResumeLayout(False)
        Me.TableLayoutPanelFramePitch.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.TabPageOpening.ResumeLayout(False)
        Me.TabPageOpening.PerformLayout()
        Me.GroupBoxOpeningPosition.ResumeLayout(False)
        Me.GroupBoxOpeningPosition.PerformLayout()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel37.ResumeLayout(False)
        Me.TableLayoutPanel37.PerformLayout()
        Me.TableLayoutPanelOpeningByPick.ResumeLayout(False)
        Me.TableLayoutPanelOpeningByPick.PerformLayout()
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel30.ResumeLayout(False)
        Me.TableLayoutPanel30.PerformLayout()
        Me.TableLayoutPanelOpeningParams.ResumeLayout(False)
        Me.TableLayoutPanelOpeningParams.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanelOpeningFromLevel.ResumeLayout(False)
        Me.TableLayoutPanelOpeningFromLevel.PerformLayout()
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.TabPageRidge.ResumeLayout(False)
        Me.TabPageRidge.PerformLayout()
        Me.GroupBoxRidgePosition.ResumeLayout(False)
        Me.GroupBoxRidgePosition.PerformLayout()
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel31.ResumeLayout(False)
        Me.TableLayoutPanel31.PerformLayout()
        Me.TabPageFramingConfiguration.ResumeLayout(False)
        Me.TabPageFramingConfiguration.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.GroupBoxFramingType.ResumeLayout(False)
        Me.GroupBoxFramingType.PerformLayout()
        Me.TableLayoutPanelFramingTypeImage.ResumeLayout(False)
        Me.TableLayoutPanelFramingTypeImage.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.PictureBoxFramingType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFrameMembersConfiguration.ResumeLayout(False)
        Me.GroupBoxFrameMembersConfiguration.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.GroupBoxFramingConfiguration.ResumeLayout(False)
        Me.GroupBoxFramingConfiguration.PerformLayout()
        Me.TableLayoutPanelFramingTypeParams.ResumeLayout(False)
        Me.TableLayoutPanelFramingTypeParams.PerformLayout()
        Me.GroupBoxFramingJustification.ResumeLayout(False)
        Me.GroupBoxFramingJustification.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.TableLayoutPanel34.ResumeLayout(False)
        Me.TableLayoutPanel34.PerformLayout()
        Me.TableLayoutPanel33.ResumeLayout(False)
        Me.TableLayoutPanel33.PerformLayout()
        Me.TableLayoutPanel32.ResumeLayout(False)
        Me.TableLayoutPanel32.PerformLayout()
        Me.TabPageOpeningConfiguration.ResumeLayout(False)
        Me.TabPageOpeningConfiguration.PerformLayout()
        Me.GroupBoxOpeningConfiguration.ResumeLayout(False)
        Me.GroupBoxOpeningConfiguration.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.GroupBoxLintelConfiguration.ResumeLayout(False)
        Me.GroupBoxLintelConfiguration.PerformLayout()
        CType(Me.PictureBoxLintelPlateConfiguration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
