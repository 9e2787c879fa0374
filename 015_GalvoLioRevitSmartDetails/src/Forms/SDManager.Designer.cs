namespace GalvoLio.Revit.SmartDetails.Forms
{
    partial class SDManager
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

        private void InitializeComponent()
        {
            this.tableLayoutPanelButtons = new System.Windows.Forms.TableLayoutPanel();
            this.buttonInsertGravityPoint = new System.Windows.Forms.Button();
            this.buttonDeleteGravityPoint = new System.Windows.Forms.Button();
            this.buttonDeletaDetails = new System.Windows.Forms.Button();
            this.groupBoxLegend = new System.Windows.Forms.GroupBox();
            this.flowLayoutPanelColorValues = new System.Windows.Forms.FlowLayoutPanel();
            this.comboBoxCurrentWTC = new System.Windows.Forms.ComboBox();
            this.buttonEditWDCType = new System.Windows.Forms.Button();
            this.buttonUpdateToCurentWDCType = new System.Windows.Forms.Button();
            this.buttonCreateAssemblies = new System.Windows.Forms.Button();
            this.buttonUpdateAssemblies = new System.Windows.Forms.Button();
            this.labelCurrentWDCType = new System.Windows.Forms.Label();
            this.buttonUpdateByGeometry = new System.Windows.Forms.Button();
            this.warnings = new System.Windows.Forms.GroupBox();
            this.errorTextBox = new System.Windows.Forms.TextBox();
            this.checkBoxGravityPoint = new System.Windows.Forms.CheckBox();
            this.tableLayoutPanelButtons.SuspendLayout();
            this.groupBoxLegend.SuspendLayout();
            this.warnings.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanelButtons
            // 
            this.tableLayoutPanelButtons.AutoSize = true;
            this.tableLayoutPanelButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelButtons.ColumnCount = 1;
            this.tableLayoutPanelButtons.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanelButtons.Controls.Add(this.buttonInsertGravityPoint, 0, 6);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonDeleteGravityPoint, 0, 7);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonDeletaDetails, 0, 4);
            this.tableLayoutPanelButtons.Controls.Add(this.groupBoxLegend, 0, 13);
            this.tableLayoutPanelButtons.Controls.Add(this.comboBoxCurrentWTC, 0, 1);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonEditWDCType, 0, 3);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonUpdateToCurentWDCType, 0, 9);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonCreateAssemblies, 0, 5);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonUpdateAssemblies, 0, 8);
            this.tableLayoutPanelButtons.Controls.Add(this.labelCurrentWDCType, 0, 0);
            this.tableLayoutPanelButtons.Controls.Add(this.buttonUpdateByGeometry, 0, 11);
            this.tableLayoutPanelButtons.Controls.Add(this.warnings, 0, 2);
            this.tableLayoutPanelButtons.Controls.Add(this.checkBoxGravityPoint, 0, 12);
            this.tableLayoutPanelButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanelButtons.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanelButtons.Name = "tableLayoutPanelButtons";
            this.tableLayoutPanelButtons.RowCount = 14;
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelButtons.RowStyles.Add(new System.Windows.Forms.RowStyle());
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
            this.tableLayoutPanelButtons.Size = new System.Drawing.Size(236, 369);
            this.tableLayoutPanelButtons.TabIndex = 0;
            // 
            // buttonInsertGravityPoint
            // 
            this.buttonInsertGravityPoint.AutoSize = true;
            this.buttonInsertGravityPoint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonInsertGravityPoint.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonInsertGravityPoint.Location = new System.Drawing.Point(3, 179);
            this.buttonInsertGravityPoint.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonInsertGravityPoint.Name = "buttonInsertGravityPoint";
            this.buttonInsertGravityPoint.Size = new System.Drawing.Size(230, 23);
            this.buttonInsertGravityPoint.TabIndex = 14;
            this.buttonInsertGravityPoint.Text = "Insert Gravity Point";
            this.buttonInsertGravityPoint.UseVisualStyleBackColor = true;
            this.buttonInsertGravityPoint.Visible = false;
            // 
            // buttonDeleteGravityPoint
            // 
            this.buttonDeleteGravityPoint.AutoSize = true;
            this.buttonDeleteGravityPoint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonDeleteGravityPoint.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonDeleteGravityPoint.Location = new System.Drawing.Point(3, 208);
            this.buttonDeleteGravityPoint.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonDeleteGravityPoint.Name = "buttonDeleteGravityPoint";
            this.buttonDeleteGravityPoint.Size = new System.Drawing.Size(230, 23);
            this.buttonDeleteGravityPoint.TabIndex = 13;
            this.buttonDeleteGravityPoint.Text = "Delete Gravity Point";
            this.buttonDeleteGravityPoint.UseVisualStyleBackColor = true;
            // 
            // buttonDeletaDetails
            // 
            this.buttonDeletaDetails.AutoSize = true;
            this.buttonDeletaDetails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonDeletaDetails.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonDeletaDetails.Location = new System.Drawing.Point(3, 121);
            this.buttonDeletaDetails.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonDeletaDetails.Name = "buttonDeletaDetails";
            this.buttonDeletaDetails.Size = new System.Drawing.Size(230, 23);
            this.buttonDeletaDetails.TabIndex = 12;
            this.buttonDeletaDetails.Text = "Delete Details";
            this.buttonDeletaDetails.UseVisualStyleBackColor = true;
            this.buttonDeletaDetails.Visible = false;
            // 
            // groupBoxLegend
            // 
            this.groupBoxLegend.AutoSize = true;
            this.groupBoxLegend.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxLegend.Controls.Add(this.flowLayoutPanelColorValues);
            this.groupBoxLegend.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.groupBoxLegend.Location = new System.Drawing.Point(3, 347);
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
            this.comboBoxCurrentWTC.BackColor = System.Drawing.SystemColors.Window;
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
            this.buttonEditWDCType.Location = new System.Drawing.Point(3, 92);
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
            this.buttonUpdateToCurentWDCType.Location = new System.Drawing.Point(3, 266);
            this.buttonUpdateToCurentWDCType.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUpdateToCurentWDCType.Name = "buttonUpdateToCurentWDCType";
            this.buttonUpdateToCurentWDCType.Size = new System.Drawing.Size(230, 23);
            this.buttonUpdateToCurentWDCType.TabIndex = 7;
            this.buttonUpdateToCurentWDCType.Text = "Update to Current SDC";
            this.buttonUpdateToCurentWDCType.UseVisualStyleBackColor = true;
            // 
            // buttonCreateAssemblies
            // 
            this.buttonCreateAssemblies.AutoSize = true;
            this.buttonCreateAssemblies.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonCreateAssemblies.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonCreateAssemblies.Location = new System.Drawing.Point(3, 150);
            this.buttonCreateAssemblies.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonCreateAssemblies.Name = "buttonCreateAssemblies";
            this.buttonCreateAssemblies.Size = new System.Drawing.Size(230, 23);
            this.buttonCreateAssemblies.TabIndex = 1;
            this.buttonCreateAssemblies.Text = "Create Assemblies";
            this.buttonCreateAssemblies.UseVisualStyleBackColor = true;
            this.buttonCreateAssemblies.EnabledChanged += new System.EventHandler(this.buttonCreateAssemblies_EnabledChanged);
            // 
            // buttonUpdateAssemblies
            // 
            this.buttonUpdateAssemblies.AutoSize = true;
            this.buttonUpdateAssemblies.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUpdateAssemblies.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonUpdateAssemblies.Enabled = false;
            this.buttonUpdateAssemblies.Location = new System.Drawing.Point(3, 237);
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
            this.labelCurrentWDCType.Size = new System.Drawing.Size(198, 13);
            this.labelCurrentWDCType.TabIndex = 8;
            this.labelCurrentWDCType.Text = "Current Smart Details Configuration (DC):";
            this.labelCurrentWDCType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // buttonUpdateByGeometry
            // 
            this.buttonUpdateByGeometry.AutoSize = true;
            this.buttonUpdateByGeometry.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUpdateByGeometry.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonUpdateByGeometry.Location = new System.Drawing.Point(3, 295);
            this.buttonUpdateByGeometry.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUpdateByGeometry.Name = "buttonUpdateByGeometry";
            this.buttonUpdateByGeometry.Size = new System.Drawing.Size(230, 23);
            this.buttonUpdateByGeometry.TabIndex = 9;
            this.buttonUpdateByGeometry.Text = "Update Elements";
            this.buttonUpdateByGeometry.UseVisualStyleBackColor = true;
            // 
            // warnings
            // 
            this.warnings.BackColor = System.Drawing.SystemColors.Control;
            this.warnings.Controls.Add(this.errorTextBox);
            this.warnings.Dock = System.Windows.Forms.DockStyle.Fill;
            this.warnings.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.warnings.ForeColor = System.Drawing.Color.Red;
            this.warnings.Location = new System.Drawing.Point(3, 43);
            this.warnings.Name = "warnings";
            this.warnings.Size = new System.Drawing.Size(230, 43);
            this.warnings.TabIndex = 10;
            this.warnings.TabStop = false;
            this.warnings.Text = "DC Warnings:";
            // 
            // errorTextBox
            // 
            this.errorTextBox.BackColor = System.Drawing.SystemColors.Control;
            this.errorTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.errorTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorTextBox.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.errorTextBox.ForeColor = System.Drawing.Color.Red;
            this.errorTextBox.Location = new System.Drawing.Point(3, 16);
            this.errorTextBox.Name = "errorTextBox";
            this.errorTextBox.ReadOnly = true;
            this.errorTextBox.Size = new System.Drawing.Size(224, 15);
            this.errorTextBox.TabIndex = 0;
            this.errorTextBox.Text = "• Some details were not found.";
            this.errorTextBox.Visible = false;
            // 
            // checkBoxGravityPoint
            // 
            this.checkBoxGravityPoint.AutoSize = true;
            this.checkBoxGravityPoint.Location = new System.Drawing.Point(6, 324);
            this.checkBoxGravityPoint.Margin = new System.Windows.Forms.Padding(6, 3, 3, 3);
            this.checkBoxGravityPoint.Name = "checkBoxGravityPoint";
            this.checkBoxGravityPoint.Size = new System.Drawing.Size(115, 17);
            this.checkBoxGravityPoint.TabIndex = 11;
            this.checkBoxGravityPoint.Text = "Insert Gravity Point";
            this.checkBoxGravityPoint.UseVisualStyleBackColor = true;
            // 
            // SDManager
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.tableLayoutPanelButtons);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "SDManager";
            this.Size = new System.Drawing.Size(236, 369);
            this.tableLayoutPanelButtons.ResumeLayout(false);
            this.tableLayoutPanelButtons.PerformLayout();
            this.groupBoxLegend.ResumeLayout(false);
            this.groupBoxLegend.PerformLayout();
            this.warnings.ResumeLayout(false);
            this.warnings.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ToolTip toolTipPlaceFloors;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanelButtons;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanelColorValues;
        private System.Windows.Forms.GroupBox groupBoxLegend;
        public System.Windows.Forms.Button buttonEditWDCType;
        public System.Windows.Forms.Button buttonCreateAssemblies;
        public System.Windows.Forms.Button buttonUpdateAssemblies;
        public System.Windows.Forms.Button buttonUpdateToCurentWDCType;
        private System.Windows.Forms.Label labelCurrentWDCType;
        public System.Windows.Forms.ComboBox comboBoxCurrentWTC;
        public System.Windows.Forms.Button buttonUpdateByGeometry;
        public System.Windows.Forms.GroupBox warnings;
        public System.Windows.Forms.TextBox errorTextBox;
        public System.Windows.Forms.CheckBox checkBoxGravityPoint;
        public System.Windows.Forms.Button buttonDeletaDetails;
        public System.Windows.Forms.Button buttonDeleteGravityPoint;
        public System.Windows.Forms.Button buttonInsertGravityPoint;
    }
}
