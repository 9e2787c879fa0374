namespace GalvoLio.Revit.SmartDimensions.Forms;

partial class WallDimensioningBackup
{
    /// <summary>
    ///  Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    ///  Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    #region Windows Form Designer generated code

    /// <summary>
    ///  Required method for Designer support - do not modify
    ///  the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
        groupBox1 = new GroupBox();
        rbJoinedWalls = new RadioButton();
        rbHostedElements = new RadioButton();
        rbOnlyWall = new RadioButton();
        cbIntersectingGrids = new CheckBox();
        cbCenterLine = new CheckBox();
        buttonOK = new Button();
        groupBox2 = new GroupBox();
        groupBox3 = new GroupBox();
        cbIntersectingOpenings = new CheckBox();
        groupBox4 = new GroupBox();
        cbIntersectingWalls = new CheckBox();
        groupBox1.SuspendLayout();
        groupBox2.SuspendLayout();
        groupBox3.SuspendLayout();
        groupBox4.SuspendLayout();
        SuspendLayout();
        // 
        // groupBox1
        // 
        groupBox1.Controls.Add(rbJoinedWalls);
        groupBox1.Controls.Add(rbHostedElements);
        groupBox1.Controls.Add(rbOnlyWall);
        groupBox1.Location = new System.Drawing.Point(12, 8);
        groupBox1.Name = "groupBox1";
        groupBox1.Size = new System.Drawing.Size(252, 91);
        groupBox1.TabIndex = 3;
        groupBox1.TabStop = false;
        groupBox1.Text = "Select default configuration";
        // 
        // rbJoinedWalls
        // 
        rbJoinedWalls.AutoSize = true;
        rbJoinedWalls.Location = new System.Drawing.Point(10, 65);
        rbJoinedWalls.Name = "rbJoinedWalls";
        rbJoinedWalls.Size = new System.Drawing.Size(102, 17);
        rbJoinedWalls.TabIndex = 5;
        rbJoinedWalls.Text = "On Joined Walls";
        rbJoinedWalls.UseVisualStyleBackColor = true;
        rbJoinedWalls.CheckedChanged += rbJoinedWalls_CheckedChanged;
        // 
        // rbHostedElements
        // 
        rbHostedElements.AutoSize = true;
        rbHostedElements.Location = new System.Drawing.Point(10, 42);
        rbHostedElements.Name = "rbHostedElements";
        rbHostedElements.Size = new System.Drawing.Size(153, 17);
        rbHostedElements.TabIndex = 4;
        rbHostedElements.Text = "On Wall's Hosted Elements";
        rbHostedElements.UseVisualStyleBackColor = true;
        // 
        // rbOnlyWall
        // 
        rbOnlyWall.AutoSize = true;
        rbOnlyWall.Checked = true;
        rbOnlyWall.Location = new System.Drawing.Point(10, 19);
        rbOnlyWall.Name = "rbOnlyWall";
        rbOnlyWall.Size = new System.Drawing.Size(85, 17);
        rbOnlyWall.TabIndex = 3;
        rbOnlyWall.TabStop = true;
        rbOnlyWall.Text = "Only on Wall";
        rbOnlyWall.UseVisualStyleBackColor = true;
        // 
        // cbIntersectingGrids
        // 
        cbIntersectingGrids.AutoSize = true;
        cbIntersectingGrids.Location = new System.Drawing.Point(15, 19);
        cbIntersectingGrids.Name = "cbIntersectingGrids";
        cbIntersectingGrids.Size = new System.Drawing.Size(108, 17);
        cbIntersectingGrids.TabIndex = 6;
        cbIntersectingGrids.Text = "Intersecting Grids";
        cbIntersectingGrids.UseVisualStyleBackColor = true;
        // 
        // cbCenterLine
        // 
        cbCenterLine.AutoSize = true;
        cbCenterLine.Enabled = false;
        cbCenterLine.Location = new System.Drawing.Point(36, 42);
        cbCenterLine.Name = "cbCenterLine";
        cbCenterLine.Size = new System.Drawing.Size(76, 17);
        cbCenterLine.TabIndex = 5;
        cbCenterLine.Text = "Centerline ";
        cbCenterLine.UseVisualStyleBackColor = true;
        // 
        // buttonOK
        // 
        buttonOK.Location = new System.Drawing.Point(189, 287);
        buttonOK.Name = "buttonOK";
        buttonOK.Size = new System.Drawing.Size(75, 23);
        buttonOK.TabIndex = 4;
        buttonOK.Text = "OK";
        buttonOK.UseVisualStyleBackColor = true;
        buttonOK.Click += buttonOK_Click;
        // 
        // groupBox2
        // 
        groupBox2.Controls.Add(cbIntersectingGrids);
        groupBox2.Location = new System.Drawing.Point(12, 177);
        groupBox2.Name = "groupBox2";
        groupBox2.Size = new System.Drawing.Size(252, 49);
        groupBox2.TabIndex = 5;
        groupBox2.TabStop = false;
        groupBox2.Text = "Grids";
        // 
        // groupBox3
        // 
        groupBox3.Controls.Add(cbIntersectingOpenings);
        groupBox3.Location = new System.Drawing.Point(12, 232);
        groupBox3.Name = "groupBox3";
        groupBox3.Size = new System.Drawing.Size(252, 49);
        groupBox3.TabIndex = 7;
        groupBox3.TabStop = false;
        groupBox3.Text = "Openings";
        // 
        // cbIntersectingOpenings
        // 
        cbIntersectingOpenings.AutoSize = true;
        cbIntersectingOpenings.Location = new System.Drawing.Point(15, 19);
        cbIntersectingOpenings.Name = "cbIntersectingOpenings";
        cbIntersectingOpenings.Size = new System.Drawing.Size(129, 17);
        cbIntersectingOpenings.TabIndex = 6;
        cbIntersectingOpenings.Text = "Intersecting Openings";
        cbIntersectingOpenings.UseVisualStyleBackColor = true;
        // 
        // groupBox4
        // 
        groupBox4.Controls.Add(cbCenterLine);
        groupBox4.Controls.Add(cbIntersectingWalls);
        groupBox4.Location = new System.Drawing.Point(12, 105);
        groupBox4.Name = "groupBox4";
        groupBox4.Size = new System.Drawing.Size(252, 66);
        groupBox4.TabIndex = 8;
        groupBox4.TabStop = false;
        groupBox4.Text = "Intersecting Walls";
        // 
        // cbIntersectingWalls
        // 
        cbIntersectingWalls.AutoSize = true;
        cbIntersectingWalls.Location = new System.Drawing.Point(15, 19);
        cbIntersectingWalls.Name = "cbIntersectingWalls";
        cbIntersectingWalls.Size = new System.Drawing.Size(110, 17);
        cbIntersectingWalls.TabIndex = 6;
        cbIntersectingWalls.Text = "Intersecting Walls";
        cbIntersectingWalls.UseVisualStyleBackColor = true;
        cbIntersectingWalls.CheckedChanged += cbIntersectingWalls_CheckedChanged;
        // 
        // WallDimensioning
        // 
        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        AutoScaleMode = AutoScaleMode.Font;
        ClientSize = new System.Drawing.Size(283, 321);
        Controls.Add(groupBox4);
        Controls.Add(groupBox3);
        Controls.Add(groupBox2);
        Controls.Add(buttonOK);
        Controls.Add(groupBox1);
        Name = "WallDimensioning";
        ShowIcon = false;
        SizeGripStyle = SizeGripStyle.Hide;
        Text = "Wall Dimensioning Configuration";
        Load += WallDimensioning_Load;
        FormClosing += WallDimensioning_FormClosing;
        groupBox1.ResumeLayout(false);
        groupBox1.PerformLayout();
        groupBox2.ResumeLayout(false);
        groupBox2.PerformLayout();
        groupBox3.ResumeLayout(false);
        groupBox3.PerformLayout();
        groupBox4.ResumeLayout(false);
        groupBox4.PerformLayout();
        ResumeLayout(false);
    }

    #endregion

    private GroupBox groupBox1;
    private Button buttonOK;
    private RadioButton rbJoinedWalls;
    private RadioButton rbHostedElements;
    private RadioButton rbOnlyWall;
    private CheckBox cbCenterLine;
    private CheckBox cbIntersectingGrids;
    private GroupBox groupBox2;
    private GroupBox groupBox3;
    private CheckBox cbIntersectingOpenings;
    private GroupBox groupBox4;
    private CheckBox cbIntersectingWalls;
}
