/*
 * Runs a wall-dimensioning options dialog. On load, its controls are filled from a saved XML
 * profile. The OK button closes the dialog and then starts the dimensioning pick through a
 * category data form. The dialog's position and size are kept in static fields, so each instance
 * in the process reopens where the last one closed. setuiApp must be called before OK is pressed,
 * because the UI application is passed to the category table lookup and to the data form.
 */
using System;
using System.Collections.Generic;
using System.Data;

using Tallenex.Mui;
using GalvoLio.Utilities;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

using System.Windows.Forms;

using static GalvoLio.Revit.SmartDimensions.Operations.WallDimensioningSDC;
using GalvoLio.Utilities.Extensions;

namespace GalvoLio.Revit.SmartDimensions.Forms;

public partial class WallDimensioningBackup : System.Windows.Forms.Form
{
    /// <summary>
    /// Static, so these values are shared by every instance of the dialog; they stay zero until the
    /// first FormClosing stores them.
    /// </summary>
    static int locationX;
    static int locationY;
    static int formHeight;
    static int formWidth;
    /// <summary>
    /// Stays null until setuiApp is called.
    /// </summary>
    private UIApplication uiApp;
    public WallDimensioningBackup()
    {

        InitializeComponent();
    }
    public void setuiApp(UIApplication cd)
    {
        uiApp = cd;
    }
    private void buttonOK_Click(object sender, EventArgs e)
    {
        // Close comes first so that FormClosing stores the dialog's position before the work
        // starts.
        Close();
        GetWorkDone();
    }
    private void SetPosition()
    {
        // A nonzero X marks that a previous close saved bounds; a saved X of exactly 0 falls
        // through to the fixed 100,100 start point.
        if (locationX != 0)
        {
            Location = new System.Drawing.Point(locationX, locationY);
            Size = new System.Drawing.Size(formWidth, formHeight);
        }

        else
            Location = new System.Drawing.Point(100, 100);
    }
    private void GetWorkDone()
    {
        bool[] colReadOnly = { false };
        // Three fill weights passed to the data form, for example 10, 150 and 65 for its first
        // three columns.
        int[] colFillWeightArr = { 10, 150, 65 };

        string[] rowHeaderHeadings =
        {
            "Category Id",
            "Category Name",
            Localization.GetString("columnHeaderAutoDimension"),
            "Between Elements",
            "On Element",
            Localization.GetString("columnHeaderCenterLine"),
        };
        bool[] rowChecked =
        {
            true, true, false, true, true, false
        };
        // Overrides the literal false, so the last heading's entry ends up true.
        rowChecked[5] = true;
        DimensionCategorysList dataRetreivelClass = new DimensionCategorysList();
        HashSet<long> categoriesIdList = dataRetreivelClass.getDimensionCategorysList();
        DataTable dimensionCategoryDataTable = dataRetreivelClass.getDimensionsDataTable(categoriesIdList, uiApp);
        // Four boolean columns are appended after the table built from the category ids.
        dimensionCategoryDataTable.Columns.Add("Auto Dimension", typeof(bool));
        dimensionCategoryDataTable.Columns.Add("Between Elements", typeof(bool));
        dimensionCategoryDataTable.Columns.Add("On Element", typeof(bool));
        dimensionCategoryDataTable.Columns.Add("Center Line", typeof(bool));
        FormCategoryShowDataForm formForm = new(dimensionCategoryDataTable.DefaultView, "Dimensions", System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect, colReadOnly, colFillWeightArr, rowHeaderHeadings);
        formForm.setCommandData(uiApp);

        List<DimensionCategoriesInfo> itemsProfileString = [];
        Dictionary<ElementId, DimensionCreationMode> dimensionCreationMode = [];

        List<ElementFilter> listElementFilterForCategories = [];
        List<long> categoriesId = [];


        // For each profile entry, adds a category filter, the raw category id, and the entry's
        // dimension mode keyed by the id.
        foreach (DimensionCategoriesInfo dimensionCategoriesInfo in itemsProfileString)
        {
            ElementCategoryFilter elementCategoryFilterForRoomSeparator = new(ElementIdWrapper.Create(dimensionCategoriesInfo.CategoryId));

            listElementFilterForCategories.Add(elementCategoryFilterForRoomSeparator);
            categoriesId.Add(dimensionCategoriesInfo.CategoryId);
            // Dictionary.Add throws on a repeated category id.
            dimensionCreationMode.Add(ElementIdWrapper.Create(dimensionCategoriesInfo.CategoryId), dimensionCategoriesInfo.DimensionMode);
        }
        // Any category filters are dropped here, so the OR filter below covers only walls, doors
        // and windows.
        listElementFilterForCategories.Clear();

        ElementCategoryFilter wallCategoryFilter = new(BuiltInCategory.OST_Walls);
        ElementCategoryFilter doorCategoryFilter = new(BuiltInCategory.OST_Doors);
        ElementCategoryFilter windowCategoryFilter = new(BuiltInCategory.OST_Windows);
        listElementFilterForCategories.Add(wallCategoryFilter);
        listElementFilterForCategories.Add(doorCategoryFilter);
        listElementFilterForCategories.Add(windowCategoryFilter);
        LogicalOrFilter elementCategoryFilter = new(listElementFilterForCategories);
        try
        {
            formForm.GetPointAndLastElementWallDimensioning(categoriesId);
        }
        catch (Autodesk.Revit.Exceptions.OperationCanceledException)
        { return; }
        catch (Autodesk.Revit.Exceptions.InvalidOperationException)
        {
            formForm.CreateAndAssignNewWorkplane();
            try
            {
                formForm.GetPointAndLastElementWallDimensioning(categoriesId);
            }
            catch (Exception) { return; }
        }
        catch (Exception) { return; }
    }
    private bool IsWallJoinedWithWall(Wall wall0, Wall wall1)
    {
        // The cast throws if the wall's Location is not a LocationCurve.
        LocationCurve locationCurveW0 = (LocationCurve)wall0.Location;
        // Indices 0 and 1 are the two ends of wall0's location curve; only wall0's joins are
        // examined, so the test is not symmetric.
        for (int i = 0; i < 2; i++)
        {
            foreach (object o in locationCurveW0.get_ElementsAtJoin(i))
            {
                if (o is Wall)
                {
                    Wall testWall = (Wall)o;
                    if (testWall.Id == wall1.Id)
                    {
                        return true;
                    }
                }
            }
        }
        return false;
    }

    private List<Wall> FindWallsJoinedWithWall(Wall masterWall, List<Wall> allWalls)
    {
        List<Wall> localJoinedWallArray = [];
        foreach (Wall wall in allWalls)
        {
            // Each candidate is passed as the first argument, so it is the candidate's own ends
            // that are searched for the master wall.
            if (IsWallJoinedWithWall(wall, masterWall))
                localJoinedWallArray.Add(wall);
        }
        return localJoinedWallArray;
    }

    private void rbJoinedWalls_CheckedChanged(object sender, EventArgs e)
    {
        if (rbJoinedWalls.Checked == true)
        {
            cbCenterLine.Enabled = true;
        }
        else
        {
            cbCenterLine.Enabled = false;
        }
    }

    private void WallDimensioning_Load(object sender, EventArgs e)
    {
        SetPosition();

        // If this returns null, every control keeps its designer default.
        WallDimesioningSerializationInfo last = (WallDimesioningSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(WallDimesioningSerializationInfo), "WallDimensionProfiles.xml", true);


        {
            if (last != null)
            {

                // For the first three settings, only an explicit true or false changes the box.
                if (last.OnHostedElements == true)
                {
                    cbIntersectingOpenings.Checked = true;
                }
                else if (last.OnHostedElements == false)
                {
                    cbIntersectingOpenings.Checked = false;
                }

                // Setting this raises cbIntersectingWalls_CheckedChanged, which sets whether
                // cbCenterLine is enabled before Centerline is applied.
                if (last.OnJoinedWalls == true)
                {
                    cbIntersectingWalls.Checked = true;
                }
                else if (last.OnJoinedWalls == false)
                {
                    cbIntersectingWalls.Checked = false;
                }


                if (last.Centerline == true)
                {
                    cbCenterLine.Checked = true;
                }
                else if (last.Centerline == false)
                {
                    cbCenterLine.Checked = false;
                }

                if (last.Grids == true)
                {
                    cbIntersectingGrids.Checked = true;
                }
                else
                {
                    cbIntersectingGrids.Checked = false;
                }
            }
        }
    }

    private void WallDimensioning_FormClosing(object sender, FormClosingEventArgs e)
    {
        // Saved for the next instance's SetPosition.
        locationX = Location.X;
        locationY = Location.Y;
        formHeight = Height;
        formWidth = Width;
    }

    private void cbIntersectingWalls_CheckedChanged(object sender, EventArgs e)
    {
        // Both this handler and rbJoinedWalls_CheckedChanged set cbCenterLine.Enabled, so
        // whichever was raised last decides it.
        if (cbIntersectingWalls.Checked == true)
        {
            cbCenterLine.Enabled = true;
        }
        else
        {
            cbCenterLine.Enabled = false;
        }
    }
}
