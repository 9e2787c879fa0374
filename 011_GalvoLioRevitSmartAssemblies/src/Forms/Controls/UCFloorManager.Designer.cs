namespace GalvoLio.Revit.SmartAssemblies.Forms.Controls
{
    partial class UCFloorManager
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.tableLayoutPanelButtons = new System.Windows.Forms.TableLayoutPanel();
            this.groupBoxLegend = new System.Windows.Forms.GroupBox();
            this.flowLayoutPanelColorValues = new System.Windows.Forms.FlowLayoutPanel();
            this.comboBoxCurrentWTC = new System.Windows.Forms.ComboBox();
            this.buttonEditWDCType = new System.Windows.Forms.Button();
            this.buttonUpdateToCurentWDCType = new System.Windows.Forms.Button();
            this.buttonRecalculateAssemblies = new System.Windows.Forms.Button();
            this.buttonCreateAssemblies = new System.Windows.Forms.Button();
            this.buttonUpdateAssemblies = new System.Windows.Forms.Button();
            this.labelCurrentWDCType = new System.Windows.Forms.Label();
            this.buttonGoToSheet = new System.Windows.Forms.Button();
            this.tableLayoutPanelButtons.SuspendLayout();
            this.groupBoxLegend.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanelButtons
            // 
            this.tableLayoutPanelButtons.AutoSize = true;
            this.tableLayoutPanelButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelButtons.ColumnCount = 1;
            this.tableLayoutPanelButtons.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanelButtons.Controls.Add(this.groupBoxLegend, 0, 9);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonRecalculateAssemblies, 0, 8);
            this.tableLayoutPanelButtons.Controls.Add(this.comboBoxCurrentWTC, 0, 1);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonEditWDCType, 0, 2);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonUpdateToCurentWDCType, 0, 5);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonCreateAssemblies, 0, 3);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonUpdateAssemblies, 0, 4);
            this.tableLayoutPanelButtons.Controls.Add(this.labelCurrentWDCType, 0, 0);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonGoToSheet, 0, 7);
            this.tableLayoutPanelButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanelButtons.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanelButtons.Name = "tableLayoutPanelButtons";
            this.tableLayoutPanelButtons.RowCount = 10;
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanelButtons.Size = new System.Drawing.Size(236, 235);
            this.tableLayoutPanelButtons.TabIndex = 0;
            // 
            // groupBoxLegend
            // 
            this.groupBoxLegend.AutoSize = true;
            this.groupBoxLegend.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxLegend.Controls.Add(this.flowLayoutPanelColorValues);
            this.groupBoxLegend.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.groupBoxLegend.Location = new System.Drawing.Point(3, 213);
            this.groupBoxLegend.Name = "groupBoxLegend";
            this.groupBoxLegend.Size = new System.Drawing.Size(230, 19);
            this.groupBoxLegend.TabIndex = 4;
            this.groupBoxLegend.TabStop = false;
            this.groupBoxLegend.Text = "Legend";
            // 
            // flowLayoutPanelColorValues
            // 
            this.flowLayoutPanelColorValues.AutoSize = true;
            this.flowLayoutPanelColorValues.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanelColorValues.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.flowLayoutPanelColorValues.Location = new System.Drawing.Point(3, 16);
            this.flowLayoutPanelColorValues.Name = "flowLayoutPanelColorValues";
            this.flowLayoutPanelColorValues.Size = new System.Drawing.Size(224, 0);
            this.flowLayoutPanelColorValues.TabIndex = 3;
            this.flowLayoutPanelColorValues.WrapContents = false;
            // 
            // comboBoxCurrentWTC
            // 
            this.comboBoxCurrentWTC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.comboBoxCurrentWTC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxCurrentWTC.FormattingEnabled = true;
            this.comboBoxCurrentWTC.Location = new System.Drawing.Point(3, 16);
            this.comboBoxCurrentWTC.Name = "comboBoxCurrentWTC";
            this.comboBoxCurrentWTC.Size = new System.Drawing.Size(230, 21);
            this.comboBoxCurrentWTC.TabIndex = 5;
            // 
            // buttonEditWDCType
            // 
            this.buttonEditWDCType.AutoSize = true;
            this.buttonEditWDCType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonEditWDCType.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonEditWDCType.Enabled = false;
            this.buttonEditWDCType.Location = new System.Drawing.Point(3, 43);
            this.buttonEditWDCType.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonEditWDCType.Name = "buttonEditWDCType";
            this.buttonEditWDCType.Size = new System.Drawing.Size(230, 23);
            this.buttonEditWDCType.TabIndex = 0;
            this.buttonEditWDCType.Text = "Edit SDC";
            this.buttonEditWDCType.UseVisualStyleBackColor = true;
            // 
            // buttonUpdateToCurentWDCType
            // 
            this.buttonUpdateToCurentWDCType.AutoSize = true;
            this.buttonUpdateToCurentWDCType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUpdateToCurentWDCType.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonUpdateToCurentWDCType.Enabled = false;
            this.buttonUpdateToCurentWDCType.Location = new System.Drawing.Point(3, 130);
            this.buttonUpdateToCurentWDCType.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUpdateToCurentWDCType.Name = "buttonUpdateToCurentWDCType";
            this.buttonUpdateToCurentWDCType.Size = new System.Drawing.Size(230, 23);
            this.buttonUpdateToCurentWDCType.TabIndex = 7;
            this.buttonUpdateToCurentWDCType.Text = "Update to Current SDC";
            this.buttonUpdateToCurentWDCType.UseVisualStyleBackColor = true;
            // 
            // buttonRecalculateAssemblies
            // 
            this.buttonRecalculateAssemblies.AutoSize = true;
            this.buttonRecalculateAssemblies.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonRecalculateAssemblies.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonRecalculateAssemblies.Enabled = false;
            this.buttonRecalculateAssemblies.Location = new System.Drawing.Point(3, 130);
            this.buttonRecalculateAssemblies.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonRecalculateAssemblies.Name = "buttonRecalculateAssemblies";
            this.buttonRecalculateAssemblies.Size = new System.Drawing.Size(230, 23);
            this.buttonRecalculateAssemblies.TabIndex = 7;
            this.buttonRecalculateAssemblies.Text = "RecalculateAssemblies";
            this.buttonRecalculateAssemblies.UseVisualStyleBackColor = true;
            // 
            // buttonCreateAssemblies
            // 
            this.buttonCreateAssemblies.AutoSize = true;
            this.buttonCreateAssemblies.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonCreateAssemblies.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonCreateAssemblies.Location = new System.Drawing.Point(3, 72);
            this.buttonCreateAssemblies.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonCreateAssemblies.Name = "buttonCreateAssemblies";
            this.buttonCreateAssemblies.Size = new System.Drawing.Size(230, 23);
            this.buttonCreateAssemblies.TabIndex = 1;
            this.buttonCreateAssemblies.Text = "Create Assemblies";
            this.buttonCreateAssemblies.UseVisualStyleBackColor = true;
            // 
            // buttonUpdateAssemblies
            // 
            this.buttonUpdateAssemblies.AutoSize = true;
            this.buttonUpdateAssemblies.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUpdateAssemblies.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonUpdateAssemblies.Enabled = false;
            this.buttonUpdateAssemblies.Location = new System.Drawing.Point(3, 101);
            this.buttonUpdateAssemblies.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUpdateAssemblies.Name = "buttonUpdateAssemblies";
            this.buttonUpdateAssemblies.Size = new System.Drawing.Size(230, 23);
            this.buttonUpdateAssemblies.TabIndex = 2;
            this.buttonUpdateAssemblies.Text = "Update Assemblies";
            this.buttonUpdateAssemblies.UseVisualStyleBackColor = true;
            // 
            // labelCurrentWDCType
            // 
            this.labelCurrentWDCType.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)));
            this.labelCurrentWDCType.AutoSize = true;
            this.labelCurrentWDCType.Location = new System.Drawing.Point(3, 0);
            this.labelCurrentWDCType.Name = "labelCurrentWDCType";
            this.labelCurrentWDCType.Size = new System.Drawing.Size(179, 13);
            this.labelCurrentWDCType.TabIndex = 8;
            this.labelCurrentWDCType.Text = "Current Shop Drawing Configuration (SDC):";
            this.labelCurrentWDCType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // buttonGoToSheet
            // 
            this.buttonGoToSheet.AutoSize = true;
            this.buttonGoToSheet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonGoToSheet.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonGoToSheet.Location = new System.Drawing.Point(3, 159);
            this.buttonGoToSheet.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonGoToSheet.Name = "buttonGoToSheet";
            this.buttonGoToSheet.Size = new System.Drawing.Size(230, 23);
            this.buttonGoToSheet.TabIndex = 9;
            this.buttonGoToSheet.Text = "Go to Sheet";
            this.buttonGoToSheet.UseVisualStyleBackColor = true;
            // 
            // UCFloorManager
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.tableLayoutPanelButtons);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "UCFloorManager";
            this.Size = new System.Drawing.Size(236, 235);
            this.tableLayoutPanelButtons.ResumeLayout(false);
            this.tableLayoutPanelButtons.PerformLayout();
            this.groupBoxLegend.ResumeLayout(false);
            this.groupBoxLegend.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.ToolTip toolTipPlaceFloors;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanelButtons;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanelColorValues;
        private System.Windows.Forms.GroupBox groupBoxLegend;
        public System.Windows.Forms.Button buttonEditWDCType;
        public System.Windows.Forms.Button buttonCreateAssemblies;
        public System.Windows.Forms.Button buttonUpdateAssemblies;
        public System.Windows.Forms.Button buttonUpdateToCurentWDCType;
        public System.Windows.Forms.Button buttonRecalculateAssemblies;
        private System.Windows.Forms.Label labelCurrentWDCType;
        public System.Windows.Forms.ComboBox comboBoxCurrentWTC;
        public System.Windows.Forms.Button buttonGoToSheet;
    }
}
