namespace GalvoLio.Revit.SmartSheets.Forms;

partial class FormViewAllMapping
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
		butoonPanel = new Panel();
		tableLayoutPanel4 = new TableLayoutPanel();
		buttonOK = new Button();
		buttonCancel = new Button();
		dgMap = new DataGridView();
		butoonPanel.SuspendLayout();
		tableLayoutPanel4.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)dgMap).BeginInit();
		SuspendLayout();
		// 
		// butoonPanel
		// 
		butoonPanel.Controls.Add(tableLayoutPanel4);
		butoonPanel.Dock = DockStyle.Bottom;
		butoonPanel.Location = new System.Drawing.Point(0, 315);
		butoonPanel.Name = "butoonPanel";
		butoonPanel.Size = new System.Drawing.Size(622, 33);
		butoonPanel.TabIndex = 5;
		// 
		// tableLayoutPanel4
		// 
		tableLayoutPanel4.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
		tableLayoutPanel4.AutoSize = true;
		tableLayoutPanel4.AutoSizeMode = AutoSizeMode.GrowAndShrink;
		tableLayoutPanel4.ColumnCount = 3;
		tableLayoutPanel4.ColumnStyles.Add(new ColumnStyle());
		tableLayoutPanel4.ColumnStyles.Add(new ColumnStyle());
		tableLayoutPanel4.ColumnStyles.Add(new ColumnStyle());
		tableLayoutPanel4.Controls.Add(buttonOK, 1, 0);
		tableLayoutPanel4.Controls.Add(buttonCancel, 2, 0);
		tableLayoutPanel4.Location = new System.Drawing.Point(438, 1);
		tableLayoutPanel4.Name = "tableLayoutPanel4";
		tableLayoutPanel4.RowCount = 1;
		tableLayoutPanel4.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
		tableLayoutPanel4.Size = new System.Drawing.Size(172, 29);
		tableLayoutPanel4.TabIndex = 7;
		// 
		// buttonOK
		// 
		buttonOK.AutoSize = true;
		buttonOK.AutoSizeMode = AutoSizeMode.GrowAndShrink;
		buttonOK.Location = new System.Drawing.Point(3, 3);
		buttonOK.MinimumSize = new System.Drawing.Size(80, 0);
		buttonOK.Name = "buttonOK";
		buttonOK.Size = new System.Drawing.Size(80, 23);
		buttonOK.TabIndex = 0;
		buttonOK.Text = "OK";
		buttonOK.UseVisualStyleBackColor = true;
		buttonOK.Click += buttonOK_Click;
		// 
		// buttonCancel
		// 
		buttonCancel.AutoSize = true;
		buttonCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink;
		buttonCancel.Location = new System.Drawing.Point(89, 3);
		buttonCancel.MinimumSize = new System.Drawing.Size(80, 0);
		buttonCancel.Name = "buttonCancel";
		buttonCancel.Size = new System.Drawing.Size(80, 23);
		buttonCancel.TabIndex = 0;
		buttonCancel.Text = "Cancel";
		buttonCancel.UseVisualStyleBackColor = true;
		buttonCancel.Click += buttonCancel_Click;
		// 
		// dgMap
		// 
		dgMap.AllowUserToAddRows = false;
		dgMap.AllowUserToDeleteRows = false;
		dgMap.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
		dgMap.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
		dgMap.BackgroundColor = System.Drawing.SystemColors.Control;
		dgMap.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		dgMap.EditMode = DataGridViewEditMode.EditOnEnter;
		dgMap.Location = new System.Drawing.Point(12, 12);
		dgMap.Name = "dgMap";
		dgMap.Size = new System.Drawing.Size(598, 303);
		dgMap.TabIndex = 6;
		dgMap.CellBeginEdit += dgMap_CellBeginEdit;
		dgMap.DataBindingComplete += dgMap_DataBindingComplete;
		dgMap.DataError += dgMap_DataError;
		dgMap.EditingControlShowing += dgMap_EditingControlShowing;
		// 
		// FormViewAllMapping
		// 
		AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		AutoScaleMode = AutoScaleMode.Font;
		ClientSize = new System.Drawing.Size(622, 348);
		Controls.Add(dgMap);
		Controls.Add(butoonPanel);
		Name = "FormViewAllMapping";
		ShowIcon = false;
		Text = "Multiple View Mapping";
		Load += FormViewAllMapping_Load;
		butoonPanel.ResumeLayout(false);
		butoonPanel.PerformLayout();
		tableLayoutPanel4.ResumeLayout(false);
		tableLayoutPanel4.PerformLayout();
		((System.ComponentModel.ISupportInitialize)dgMap).EndInit();
		ResumeLayout(false);
	}

	private Panel butoonPanel;
	private DataGridView dgMap;
	private TableLayoutPanel tableLayoutPanel4;
	private Button buttonCancel;
	private Button buttonOK;
}
