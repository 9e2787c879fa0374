/*
 * Shows a Revit options dialog for dimensioning walls, restores its checkbox states from an XML
 * profile, and runs an interactive Revit pick session when OK is clicked. On Load the form moves
 * to its last position and copies the saved flags into the checkboxes; the CheckedChanged handlers
 * keep dependent options enabled or disabled. On OK the form closes, a FormCategoryShowDataForm is
 * built and asked for walls repeatedly until the user cancels, then for a dimension point, and the
 * option flags plus a mode number are passed to MultipleWallsDimensionig. setCommandData must be
 * called before OK, because uiApp feeds both the data table and the pick form.
 * WallDimesioningSerializationInfo is the set of flags written to and read from the profile file.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using Autodesk.Revit.UI;
using Autodesk.Revit.DB;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.Exceptions;
using GalvoLio.Revit.SmartDimensions.Forms;
using Tallenex.Mui;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.SmartDimensions.Forms
{
    public class WallDimensioning : System.Windows.Forms.Form
    {


        /// <summary>
        /// Revit application handle stored by setCommandData; it stays null until that call is
        /// made.
        /// </summary>
        Autodesk.Revit.UI.UIApplication uiApp;

        /// <summary>
        /// The four static fields are shared by every instance of this form in the process:
        /// FormClosing writes them and SetPosition reads them, so a reopened dialog returns to
        /// where the last one was.
        /// </summary>
        private static int locationX;

        private static int locationY; 

        private static int formHeight;

        private static int formWidth;
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components;

        private System.Windows.Forms.Button buttonOK;
        private CheckBox cbCenterLine;
        private CheckBox cbIntersectingGrids;
        private GroupBox gridsGroupBox;
        private GroupBox openingsGroupBox;
        private CheckBox cbIntersectingOpenings;
        private GroupBox wallsGroupBox;
        private CheckBox cbIntersectingWalls;
        private CheckBox cbSeparateDimensionLines;
        private CheckBox cbGridDuplicate;
        private CheckBox cbSelectDimensionLine;
        private CheckBox cbJoindGridDimensions;
        private GroupBox joinDimensionsGroupBox;

        /// <summary>
        /// Control texts are localized only at run time, so the designer still shows the literal
        /// texts from InitializeComponent.
        /// </summary>
        public WallDimensioning()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            if (!this.DesignMode)
            {
                Localization.SetControlsText(this);
            }
        }

        /// <summary>
        /// Must run before buttonOK_Click, which passes uiApp on to DimensionCategorysList and
        /// FormCategoryShowDataForm.
        /// </summary>
        public void setCommandData(UIApplication cd)
        {
            uiApp = cd;

        }

        /// <summary>
        /// Runs the whole dimensioning session and always returns true, whether or not anything was
        /// picked or created.
        /// </summary>
        private bool GetWorkDoneMultipleWallSelecting()
        {
            bool[] columnsAutoResize = { false };
         

            // Three column widths and six header texts go to the grid form; two of the headers
            // come from the localization resources.
            int[] columnWidths = { 10, 150, 65 };
            string[] data = { "Category Id", "Category Name",
                Tallenex.Mui.Localization.GetString("columnHeaderAutoDimension"),
                "Between Elements", "On Element", Tallenex.Mui.Localization.GetString("columnHeaderCenterLine") };
            bool[] readOnly = { true, true, false, true, true, false };  

            readOnly[5] = true;
            DimensionCategorysList dimensionCategorysList = new DimensionCategorysList();

            HashSet<long> categoriesIdHash = dimensionCategorysList.getDimensionCategorysList();
            DataTable dimensionsDataTable = dimensionCategorysList.getDimensionsDataTable(categoriesIdHash, uiApp);

            // Four bool columns are appended after whatever columns getDimensionsDataTable
            // returns.
            dimensionsDataTable.Columns.Add("Auto Dimension", typeof(bool));
            dimensionsDataTable.Columns.Add("Between Elements", typeof(bool));
            dimensionsDataTable.Columns.Add("On Element", typeof(bool));
            dimensionsDataTable.Columns.Add("Center Line", typeof(bool));

            FormCategoryShowDataForm showFormMultipleOpenings =
                new FormCategoryShowDataForm(dimensionsDataTable.DefaultView, "Dimensions",
                DataGridViewSelectionMode.FullRowSelect,
                columnsAutoResize, columnWidths, data);

            showFormMultipleOpenings.setCommandData(uiApp);

            List<DimensionCategoriesInfo> selectedList = new List<DimensionCategoriesInfo>();

            bool intersectingGrids = false;

            Dictionary<ElementId, DimensionCreationMode> selectedCategoriesDictionary =
                new Dictionary<ElementId, DimensionCreationMode>();

            List<ElementFilter> filtersList = new List<ElementFilter>();

            List<int> cetegoriesIdList = new List<int>();

            foreach (DimensionCategoriesInfo item in selectedList)
            {
                ElementCategoryFilter categoryFilter =
                    new ElementCategoryFilter(GalvoLio.Utilities.Extensions.ElementIdWrapper.Create(item.CategoryId));
                filtersList.Add(categoryFilter);
                cetegoriesIdList.Add(item.CategoryId);
                selectedCategoriesDictionary.Add(GalvoLio.Utilities.Extensions.ElementIdWrapper.Create(item.CategoryId), item.DimensionMode);
            }

            filtersList.Clear();

            ElementCategoryFilter wallCategoryFilter =
                new ElementCategoryFilter(BuiltInCategory.OST_Walls);
            ElementCategoryFilter doorCategoryFilter =
                new ElementCategoryFilter(BuiltInCategory.OST_Doors);
            ElementCategoryFilter windowCategoryFilter =
                new ElementCategoryFilter(BuiltInCategory.OST_Windows);

            filtersList.Add(wallCategoryFilter);
            filtersList.Add(doorCategoryFilter);
            filtersList.Add(windowCategoryFilter);

            bool pickedFilter = false;
            bool pickedDimensionLocation = false;

            LogicalOrFilter logicalOrFilter = new LogicalOrFilter(filtersList);

            // The join flag and the multiple-wall mode are set on the pick form before the pick
            // loop starts, so every pick sees them.
            intersectingGrids = cbIntersectingGrids.Checked;
            showFormMultipleOpenings.joinGridDimensions = cbJoindGridDimensions.Checked;

            showFormMultipleOpenings.multipleWallSelectMode = true;
            List<List<FormCategoryShowDataForm.DimensionedElement>> joinedElementList = new List<List<FormCategoryShowDataForm.DimensionedElement>>();

            // Each pass asks for one more wall. A cancelled pick ends selection and moves on to
            // picking the dimension point. An InvalidOperationException leads to
            // CreateAndAssignNewWorkplane and a single retry. Any other exception leaves the loop
            // with pickedDimensionLocation still false.
            while (true)
            {
                try
                {

                    showFormMultipleOpenings.GetWallForMultipleWalls();

                    pickedFilter = true;
                }
                catch (Autodesk.Revit.Exceptions.OperationCanceledException)
                {

                    pickedDimensionLocation = showFormMultipleOpenings.PickDimensionPointMultipleWalls();

                    break;
                }
                catch (Autodesk.Revit.Exceptions.InvalidOperationException)
                {
                    // Only one retry follows the new work plane; a second
                    // InvalidOperationException reaches the general catch and ends the session
                    // without dimensions.
                    showFormMultipleOpenings.CreateAndAssignNewWorkplane();

                    try
                    {

                        showFormMultipleOpenings.GetWallForMultipleWalls();

                        pickedFilter = true;
                    }
                    catch (Autodesk.Revit.Exceptions.OperationCanceledException)
                    {

                        pickedDimensionLocation = showFormMultipleOpenings.PickDimensionPointMultipleWalls();

                        break;
                    }
                    catch (Exception)
                    {
                        break;
                    }
                }
                catch (Exception)
                {
                    break;
                }
            }

            int modeNumber = GetModeNumber();


            // If the user cancels on the very first pick, pickedFilter is still false and nothing
            // is created, even when a dimension point was picked afterwards.
            if (pickedFilter && pickedDimensionLocation)
            {
                showFormMultipleOpenings.MultipleWallsDimensionig
                    (selectedCategoriesDictionary, intersectingGrids, modeNumber,
                    cbCenterLine.Checked, cbSeparateDimensionLines.Checked, cbGridDuplicate.Checked);
            }

            return true;
        }

        /// <summary>
        /// Maps the three checkboxes to a mode. Walls and openings decide modes 2 to 4, and grids
        /// count only when both are clear: none checked gives 1, grids alone gives 5, openings with
        /// grids gives 2, walls with grids gives 3, and walls plus openings gives 4.
        /// </summary>
        private int GetModeNumber()
        {
            if ((cbIntersectingWalls.Checked == false) && (cbIntersectingOpenings.Checked == false) &&
                (cbIntersectingGrids.Checked == false))
                return 1;
            else if ((cbIntersectingOpenings.Checked == true) 
                && (cbIntersectingWalls.Checked == false))
                return 2;
            else if ((cbIntersectingWalls.Checked == true) && (cbIntersectingOpenings.Checked == false))
                return 3;
            else if ((cbIntersectingWalls.Checked == true) && (cbIntersectingOpenings.Checked == true))
                return 4;
            else if ((cbIntersectingWalls.Checked == false) && (cbIntersectingOpenings.Checked == false) &&
                (cbIntersectingGrids.Checked == true))
                return 5;
            else return 0;
        }

        /// <summary>
        /// A stored X of 0 is read as "not closed yet this session", so the form opens at (100,100)
        /// with its designer size. A form last closed at X = 0 is also treated that way.
        /// </summary>
        private void SetPosition()
        {
            if (locationX != 0)
            {
                this.Location = new System.Drawing.Point(locationX, locationY);
                this.Size = new System.Drawing.Size(formWidth, formHeight);
            }
            else
                this.Location = new System.Drawing.Point(100, 100);

        }

        /// <summary>
        /// Looks at both ends (indices 0 and 1) of wall0's location curve and reports whether wall1
        /// is among the elements joined there. Joins recorded only on wall1's ends are not checked.
        /// </summary>
        private bool IsWallJoinedWithWall(Wall wall0, Wall wall1)
        {
            LocationCurve curve = wall0.Location as LocationCurve;

            for (Int32 e = 0; e < 2; e++)
            {
                foreach (Element actual in curve.get_ElementsAtJoin(e))
                {
                    if (actual.Id == wall1.Id)
                    {
                        return true;
                    }
                }
            }

            return false;

        }

        /// <summary>
        /// Passes each candidate as the first argument, so it is the candidate's curve ends that
        /// are searched for masterWall.
        /// </summary>
        private List<Wall> FindWallsJoinedWithWall(Wall masterWall, List<Wall> allWalls)
        {

            var foundWalls = new List<Wall>();
            foreach (var wall in allWalls)
            {
                if (IsWallJoinedWithWall(wall, masterWall))
                {
                    foundWalls.Add(wall);
                }

            }
            return foundWalls;
        }

        /// <summary>
        /// Close runs first, which fires FormClosing and stores the window position before the
        /// Revit pick session begins. The profile is written only after the session returns.
        /// </summary>
        private void buttonOK_Click(object sender, System.EventArgs e)
        {

            this.Close();

            GetWorkDoneMultipleWallSelecting();

            // Arguments are positional bools in constructor order, and OnlyOnWall is always saved
            // as false. The hidden cbSelectDimensionLine is still saved and restored.
            GalvoLio.Utilities.AppDomainUtils.ApplicationData.SerializeXml(new WallDimesioningSerializationInfo(false, cbIntersectingOpenings.Checked, cbIntersectingWalls.Checked,
                cbCenterLine.Checked, cbIntersectingGrids.Checked, cbSeparateDimensionLines.Checked, cbGridDuplicate.Checked,
                 cbSelectDimensionLine.Checked, cbJoindGridDimensions.Checked),
                   "WallDimensionProfiles.xml");

        }

        private void rbJoinedWalls_CheckedChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Position is restored before the saved flags. If DeserializeXml returns null, the
        /// designer defaults stay.
        /// </summary>
        private void WallDimensioning_Load(object sender, EventArgs e)
        {

            SetPosition();

            WallDimesioningSerializationInfo fromFileInfo =
                (WallDimesioningSerializationInfo)GalvoLio.Utilities.AppDomainUtils.ApplicationData.DeserializeXml
                (typeof(WallDimesioningSerializationInfo), "WallDimensionProfiles.xml");

            if (fromFileInfo != null)
            {

                // Setting Checked fires the CheckedChanged handlers, so the enabled states follow
                // the restored values. For example, with grids and two-lines both saved true, the
                // grids handler first enables cbGridDuplicate (two-lines is still false at that
                // point), and then the two-lines handler disables it again.
                cbIntersectingOpenings.Checked = fromFileInfo.OnHostedElements;
                cbIntersectingWalls.Checked = fromFileInfo.OnJoinedWalls;
                cbCenterLine.Checked = fromFileInfo.Centerline;
                cbGridDuplicate.Checked = fromFileInfo.RemoveGridsDuplicate;
                cbIntersectingGrids.Checked = fromFileInfo.Grids;
                cbSeparateDimensionLines.Checked = fromFileInfo.SeparateDimensions;
                cbSelectDimensionLine.Checked = fromFileInfo.SelectDimension;
                cbJoindGridDimensions.Checked = fromFileInfo.JoinGridDimension;

            }

        }

        /// <summary>
        /// Saves location and size into the static fields that SetPosition reads the next time a
        /// form opens.
        /// </summary>
        private void WallDimensioning_FormClosing(object sender, FormClosingEventArgs e)
        {
            locationX = this.Location.X;
            locationY = this.Location.Y;
            formHeight = this.Height;
            formWidth = this.Width;
        }

        /// <summary>
        /// Centerline is offered only with intersecting walls. Disabling it does not clear it, and
        /// its Checked value is still passed to MultipleWallsDimensionig and saved.
        /// </summary>
        private void cbIntersectingWalls_CheckedChanged(object sender, EventArgs e)
        {
            if (cbIntersectingWalls.Checked == true)
            {
                cbCenterLine.Enabled = true;
            }
            else cbCenterLine.Enabled = false;
        }

        /// <summary>
        /// cbGridDuplicate is enabled only while grids is checked and two-lines is unchecked. This
        /// handler and the next one each keep that rule from their own side.
        /// </summary>
        private void cbIntersectingGrids_CheckedChanged(object sender, EventArgs e)
        {
            if (cbIntersectingGrids.Checked == true && cbSeparateDimensionLines.Checked == false)
            {
                cbGridDuplicate.Enabled = true;
            }
            else
            {
                cbGridDuplicate.Enabled = false;
            }
        }

        private void cbSeparateDimensionLines_CheckedChanged(object sender, EventArgs e)
        {
            if (cbSeparateDimensionLines.Checked == true)
            {
                cbGridDuplicate.Enabled = false;
            }
            else
            {

                // When two-lines is cleared while grids is off, cbGridDuplicate stays disabled,
                // because the grids handler disabled it before.
                if (cbIntersectingGrids.Checked == true)
                {

                    cbGridDuplicate.Enabled = true;
                }
            }
        }

        private void cbSelectDimensionLine_CheckedChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.cbIntersectingGrids = new System.Windows.Forms.CheckBox();
            this.cbCenterLine = new System.Windows.Forms.CheckBox();
            this.buttonOK = new System.Windows.Forms.Button();
            this.gridsGroupBox = new System.Windows.Forms.GroupBox();
            this.cbGridDuplicate = new System.Windows.Forms.CheckBox();
            this.openingsGroupBox = new System.Windows.Forms.GroupBox();
            this.cbIntersectingOpenings = new System.Windows.Forms.CheckBox();
            this.wallsGroupBox = new System.Windows.Forms.GroupBox();
            this.cbIntersectingWalls = new System.Windows.Forms.CheckBox();
            this.cbSeparateDimensionLines = new System.Windows.Forms.CheckBox();
            this.cbSelectDimensionLine = new System.Windows.Forms.CheckBox();
            this.cbJoindGridDimensions = new System.Windows.Forms.CheckBox();
            this.joinDimensionsGroupBox = new System.Windows.Forms.GroupBox();
            this.gridsGroupBox.SuspendLayout();
            this.openingsGroupBox.SuspendLayout();
            this.wallsGroupBox.SuspendLayout();
            this.joinDimensionsGroupBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // cbIntersectingGrids
            // 
            this.cbIntersectingGrids.AutoSize = true;
            this.cbIntersectingGrids.Location = new System.Drawing.Point(15, 19);
            this.cbIntersectingGrids.Name = "cbIntersectingGrids";
            this.cbIntersectingGrids.Size = new System.Drawing.Size(108, 17);
            this.cbIntersectingGrids.TabIndex = 6;
            this.cbIntersectingGrids.Text = "Intersecting Grids";
            this.cbIntersectingGrids.UseVisualStyleBackColor = true;
            this.cbIntersectingGrids.CheckedChanged += new System.EventHandler(this.cbIntersectingGrids_CheckedChanged);
            // 
            // cbCenterLine
            // 
            this.cbCenterLine.AutoSize = true;
            this.cbCenterLine.Enabled = false;
            this.cbCenterLine.Location = new System.Drawing.Point(152, 19);
            this.cbCenterLine.Name = "cbCenterLine";
            this.cbCenterLine.Size = new System.Drawing.Size(76, 17);
            this.cbCenterLine.TabIndex = 5;
            this.cbCenterLine.Text = "Centerline ";
            this.cbCenterLine.UseVisualStyleBackColor = true;
            // 
            // buttonOK
            // 
            this.buttonOK.Location = new System.Drawing.Point(247, 226);
            this.buttonOK.Name = "buttonOK";
            this.buttonOK.Size = new System.Drawing.Size(75, 23);
            this.buttonOK.TabIndex = 4;
            this.buttonOK.Text = "OK";
            this.buttonOK.UseVisualStyleBackColor = true;
            this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
            // 
            // gridsGroupBox
            // 
            this.gridsGroupBox.Controls.Add(this.cbGridDuplicate);
            this.gridsGroupBox.Controls.Add(this.cbIntersectingGrids);
            this.gridsGroupBox.Location = new System.Drawing.Point(10, 63);
            this.gridsGroupBox.Name = "gridsGroupBox";
            this.gridsGroupBox.Size = new System.Drawing.Size(312, 49);
            this.gridsGroupBox.TabIndex = 5;
            this.gridsGroupBox.TabStop = false;
            this.gridsGroupBox.Text = "Grids";
            // 
            // cbGridDuplicate
            // 
            this.cbGridDuplicate.AutoSize = true;
            this.cbGridDuplicate.Enabled = false;
            this.cbGridDuplicate.Location = new System.Drawing.Point(152, 19);
            this.cbGridDuplicate.Name = "cbGridDuplicate";
            this.cbGridDuplicate.Size = new System.Drawing.Size(133, 17);
            this.cbGridDuplicate.TabIndex = 7;
            this.cbGridDuplicate.Text = "Remove if Duplicates  ";
            this.cbGridDuplicate.UseVisualStyleBackColor = true;
            // 
            // openingsGroupBox
            // 
            this.openingsGroupBox.Controls.Add(this.cbIntersectingOpenings);
            this.openingsGroupBox.Location = new System.Drawing.Point(10, 118);
            this.openingsGroupBox.Name = "openingsGroupBox";
            this.openingsGroupBox.Size = new System.Drawing.Size(312, 49);
            this.openingsGroupBox.TabIndex = 7;
            this.openingsGroupBox.TabStop = false;
            this.openingsGroupBox.Text = "Openings";
            // 
            // cbIntersectingOpenings
            // 
            this.cbIntersectingOpenings.AutoSize = true;
            this.cbIntersectingOpenings.Location = new System.Drawing.Point(15, 19);
            this.cbIntersectingOpenings.Name = "cbIntersectingOpenings";
            this.cbIntersectingOpenings.Size = new System.Drawing.Size(129, 17);
            this.cbIntersectingOpenings.TabIndex = 6;
            this.cbIntersectingOpenings.Text = "Intersecting Openings";
            this.cbIntersectingOpenings.UseVisualStyleBackColor = true;
            // 
            // wallsGroupBox
            // 
            this.wallsGroupBox.Controls.Add(this.cbCenterLine);
            this.wallsGroupBox.Controls.Add(this.cbIntersectingWalls);
            this.wallsGroupBox.Location = new System.Drawing.Point(10, 12);
            this.wallsGroupBox.Name = "wallsGroupBox";
            this.wallsGroupBox.Size = new System.Drawing.Size(312, 45);
            this.wallsGroupBox.TabIndex = 8;
            this.wallsGroupBox.TabStop = false;
            this.wallsGroupBox.Text = "Walls";
            // 
            // cbIntersectingWalls
            // 
            this.cbIntersectingWalls.AutoSize = true;
            this.cbIntersectingWalls.Location = new System.Drawing.Point(15, 19);
            this.cbIntersectingWalls.Name = "cbIntersectingWalls";
            this.cbIntersectingWalls.Size = new System.Drawing.Size(110, 17);
            this.cbIntersectingWalls.TabIndex = 6;
            this.cbIntersectingWalls.Text = "Intersecting Walls";
            this.cbIntersectingWalls.UseVisualStyleBackColor = true;
            this.cbIntersectingWalls.CheckedChanged += new System.EventHandler(this.cbIntersectingWalls_CheckedChanged);
            // 
            // cbSeparateDimensionLines
            // 
            this.cbSeparateDimensionLines.AutoSize = true;
            this.cbSeparateDimensionLines.Location = new System.Drawing.Point(25, 226);
            this.cbSeparateDimensionLines.Name = "cbSeparateDimensionLines";
            this.cbSeparateDimensionLines.Size = new System.Drawing.Size(127, 17);
            this.cbSeparateDimensionLines.TabIndex = 9;
            this.cbSeparateDimensionLines.Text = "Two Dimension Lines";
            this.cbSeparateDimensionLines.UseVisualStyleBackColor = true;
            this.cbSeparateDimensionLines.CheckedChanged += new System.EventHandler(this.cbSeparateDimensionLines_CheckedChanged);
            // 
            // cbSelectDimensionLine
            // 
            this.cbSelectDimensionLine.Location = new System.Drawing.Point(152, 19);
            this.cbSelectDimensionLine.Name = "cbSelectDimensionLine";
            this.cbSelectDimensionLine.Size = new System.Drawing.Size(136, 17);
            this.cbSelectDimensionLine.TabIndex = 10;
            this.cbSelectDimensionLine.Text = "Select Dimension Line";
            this.cbSelectDimensionLine.UseVisualStyleBackColor = true;
            this.cbSelectDimensionLine.Visible = false;
            this.cbSelectDimensionLine.CheckedChanged += new System.EventHandler(this.cbSelectDimensionLine_CheckedChanged);
            // 
            // cbJoindGridDimensions
            // 
            this.cbJoindGridDimensions.AutoSize = true;
            this.cbJoindGridDimensions.Location = new System.Drawing.Point(15, 19);
            this.cbJoindGridDimensions.Name = "cbJoindGridDimensions";
            this.cbJoindGridDimensions.Size = new System.Drawing.Size(125, 17);
            this.cbJoindGridDimensions.TabIndex = 11;
            this.cbJoindGridDimensions.Text = "Join Dimension Lines";
            this.cbJoindGridDimensions.UseVisualStyleBackColor = true;
            // 
            // joinDimensionsGroupBox
            // 
            this.joinDimensionsGroupBox.Controls.Add(this.cbSelectDimensionLine);
            this.joinDimensionsGroupBox.Controls.Add(this.cbJoindGridDimensions);
            this.joinDimensionsGroupBox.Location = new System.Drawing.Point(10, 173);
            this.joinDimensionsGroupBox.Name = "joinDimensionsGroupBox";
            this.joinDimensionsGroupBox.Size = new System.Drawing.Size(312, 47);
            this.joinDimensionsGroupBox.TabIndex = 12;
            this.joinDimensionsGroupBox.TabStop = false;
            this.joinDimensionsGroupBox.Text = "Join Dimensions";
            // 
            // WallDimensioning
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(332, 265);
            this.Controls.Add(this.joinDimensionsGroupBox);
            this.Controls.Add(this.cbSeparateDimensionLines);
            this.Controls.Add(this.wallsGroupBox);
            this.Controls.Add(this.openingsGroupBox);
            this.Controls.Add(this.gridsGroupBox);
            this.Controls.Add(this.buttonOK);
            this.Name = "WallDimensioning";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
            this.Text = "Wall Dimensioning Configuration";
            this.Load += new System.EventHandler(this.WallDimensioning_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.WallDimensioning_FormClosing);
            this.gridsGroupBox.ResumeLayout(false);
            this.gridsGroupBox.PerformLayout();
            this.openingsGroupBox.ResumeLayout(false);
            this.openingsGroupBox.PerformLayout();
            this.wallsGroupBox.ResumeLayout(false);
            this.wallsGroupBox.PerformLayout();
            this.joinDimensionsGroupBox.ResumeLayout(false);
            this.joinDimensionsGroupBox.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

    }

    /// <summary>
    /// Holds the dialog flags saved to WallDimensionProfiles.xml. The parameterless constructor and
    /// the public get/set pairs let DeserializeXml rebuild an instance from the file.
    /// </summary>
    public class WallDimesioningSerializationInfo
    {
        private bool _onlyOnWall;
        private bool _onHostedElements;
        private bool _onJoinedWalls;
        private bool _centerline;
        private bool _grids;
        private bool _separateDimensions;
        private bool _removeGridsDuplicate;
        private bool _selectDimension;
        private bool _joinGridDimension;
        public WallDimesioningSerializationInfo() { }
        /// <summary>
        /// Parameter order must match the call in buttonOK_Click. Because every parameter is a
        /// bool, swapping two of them compiles and silently stores each setting under the other's
        /// name.
        /// </summary>
        public WallDimesioningSerializationInfo(bool onlyOnWall, bool onHostedElements, bool onJoinedWalls,
            bool centerline, bool grids, bool separateDimensions, bool removeGridsDuplicate, bool selectDimension,
            bool joinGridDimension)
        {
            this._onlyOnWall = onlyOnWall;
            this._onHostedElements = onHostedElements;
            this._onJoinedWalls = onJoinedWalls;
            this._centerline = centerline;
            this._grids = grids;
            this._separateDimensions = separateDimensions;
            this._removeGridsDuplicate = removeGridsDuplicate;
            this._selectDimension = selectDimension;
            this._joinGridDimension = joinGridDimension;
        }

        public bool OnlyOnWall
        {
            get { return _onlyOnWall; }
            set { _onlyOnWall = value; }
        }
        public bool OnHostedElements
        {
            get { return _onHostedElements; }
            set { _onHostedElements = value; }
        }
        public bool OnJoinedWalls
        {
            get { return _onJoinedWalls; }
            set { _onJoinedWalls = value; }
        }
        public bool Centerline
        {
            get { return _centerline; }
            set { _centerline = value; }
        }
        public bool Grids
        {
            get { return _grids; }
            set { _grids = value; }
        }
        public bool SeparateDimensions
        {
            get { return _separateDimensions; }
            set { _separateDimensions = value; }
        }
        public bool RemoveGridsDuplicate
        {
            get { return _removeGridsDuplicate; }
            set { _removeGridsDuplicate = value; }
        }
        public bool SelectDimension
        {
            get { return _selectDimension; }
            set { _selectDimension = value; }
        }
        public bool JoinGridDimension
        {
            get { return _joinGridDimension; }
            set { _joinGridDimension = value; }
        }
    }

}
