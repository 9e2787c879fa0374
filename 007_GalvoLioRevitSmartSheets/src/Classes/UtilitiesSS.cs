/*
 * Static helpers for a Revit sheet generator. They work out where a viewport must sit on a new
 * sheet so its model content lines up with a template viewport, move viewports there, and run the
 * WinForms dialogs that pick sheets, views and placement options. CalculateLocation routes a
 * template/new view pair to the plan or section/elevation calculation; the sheet UV it returns is
 * the target for the viewport's outline minimum, which MoveVieport then applies. SelectViews sets
 * the static counters ViewCount and SelectedViewPortsCount before showing its form, and the form's
 * after-shown handler reads them while it rebuilds the notes panel and adds the checkbox that
 * hides already-placed views. The rule-parameter dialogs load a saved set or build defaults, show
 * it, copy the chosen booleans into the ref config and save the set again.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.ProgressBar;
using GalvoLio.Revit.Extentions.Common.Forms;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.Common.Serializations.RuleParameters;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Utilities;
using GalvoLio.Geometry;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Classes;

/// <summary>
/// Stateless apart from the two static counters, which carry the view selection context from
/// SelectViews into the form layout code that runs once the dialog is shown.
/// </summary>
public class UtilitiesSS
{
    /// <summary>
    /// Number of views to replace, passed to SelectViews as count; -1 until then.
    /// ManageFormDesignForNotes shows the "views to replace" label only when this is above zero;
    /// otherwise it shows the existing-viewports count.
    /// </summary>
    public static int ViewCount = -1;
    /// <summary>
    /// Count of viewports already chosen by the caller. SelectViews sets it and the notes label
    /// shows it when ViewCount is zero or negative.
    /// </summary>
    public static int SelectedViewPortsCount = 0;

    /// <summary>
    /// Returns a sheet UV only for matching kinds: both views plan-type (floor, ceiling, area or
    /// engineering, mixed freely, e.g. floor to ceiling), both sections, or both elevations. Any
    /// other pairing, such as a section with an elevation, or any exception, gives null, so callers
    /// must check for null before moving a viewport.
    /// </summary>
    public static UV CalculateLocation(Element TemplateViewport, View TemplateView, View NewView, ViewSheet TemplateSheet, ViewSheet NewSheet)
    {
        try
        {
            if (NewView.ViewType == ViewType.CeilingPlan ||
                NewView.ViewType == ViewType.FloorPlan ||
                NewView.ViewType == ViewType.AreaPlan ||
                NewView.ViewType == ViewType.EngineeringPlan)
            {
                if (TemplateView.ViewType == ViewType.CeilingPlan ||
                    TemplateView.ViewType == ViewType.FloorPlan ||
                    TemplateView.ViewType == ViewType.AreaPlan ||
                    TemplateView.ViewType == ViewType.EngineeringPlan)
                {
                    return CalculateLocationPlan(TemplateViewport, TemplateView, NewView, TemplateSheet, NewSheet);
                }
            }
            // Sections and elevations share one calculation because it measures along each view's
            // own RightDirection and UpDirection rather than model X and Y.
            if (NewView.ViewType == ViewType.Section && TemplateView.ViewType == ViewType.Section)
            {
                return CalculateLocationSection(TemplateViewport, TemplateView, NewView, TemplateSheet, NewSheet);
            }
            if (NewView.ViewType == ViewType.Elevation && TemplateView.ViewType == ViewType.Elevation)
            {
                return CalculateLocationSection(TemplateViewport, TemplateView, NewView, TemplateSheet, NewSheet);
            }
        }
        catch
        {
        }
        return null;
    }

    /// <summary>
    /// For each view it finds the signed model distance from the left edge of its outline (Origin +
    /// RightDirection * Outline.Min.U * Scale) to the point where the model origin projects onto
    /// the view's horizontal axis, and does the same vertically with UpDirection and Outline.Min.V.
    /// The new-minus-template difference, divided by the new view's scale, is a sheet offset.
    /// Subtracting it from the template viewport's minimum corner places the new viewport so the
    /// model origin falls at the same sheet spot. A null viewport or any failure returns null.
    /// </summary>
    public static UV CalculateLocationSection(Element templateViewport, View templateView, View newView, ViewSheet templateSheet, ViewSheet newSheet)
    {
        try
        {
            if (templateViewport != null)
            {
                var document = templateView.Document;
                // Corner of the template viewport in sheet coordinates, taken from its bounding
                // box in the template sheet. Only X and Y feed the result.
                var boundingBoxMinTemplateViewport = templateViewport.get_BoundingBox(templateSheet).Min;

                // Unbound lines through each view origin along its right direction. They act as
                // the views' horizontal axes in model space.
                Line lineTemplateViewRightDirection = LineUtils.NewLineUnbound(templateView.Origin, templateView.RightDirection);
                Line lineNewViewRightDirection = LineUtils.NewLineUnbound(newView.Origin, newView.RightDirection);

                // Projecting the model origin (0,0,0) onto each axis gives a reference point that
                // both views share. If the projection comes back null, the subtraction below
                // throws and the outer catch returns null.
                XYZ templatepoint = GetPointProjected(lineTemplateViewRightDirection, new XYZ(0, 0, 0));
                XYZ newpoint = GetPointProjected(lineNewViewRightDirection, new XYZ(0, 0, 0));

                // Outline is in sheet units relative to the view origin. Multiplying by Scale
                // turns Min.U into a model distance, so this is the model point at the view's left
                // crop edge.
                XYZ startpointTmp = templateView.Origin + templateView.RightDirection * (templateView.Outline.Min.U * templateView.Scale);
                XYZ startpointnew = newView.Origin + newView.RightDirection * (newView.Outline.Min.U * newView.Scale);

                // DistanceTo is unsigned. The angle between the edge-to-reference vector and
                // RightDirection is 0 when the reference lies to the right of the edge and π when
                // it lies to the left, which supplies the sign.
                var vectorY_Tmp = (templatepoint - startpointTmp).Normalize();
                var vectorY_New = (newpoint - startpointnew).Normalize();
                var angle1 = vectorY_Tmp.AngleTo(templateView.RightDirection);
                var angle2 = vectorY_New.AngleTo(newView.RightDirection);

                var lengTmp = startpointTmp.DistanceTo(templatepoint);
                var lengNew = startpointnew.DistanceTo(newpoint);

                // Negates the distance when the reference point lies before the left edge.
                // Example: origin (100,0,0), RightDirection (1,0,0), Min.U -0.5, scale 100 gives
                // an edge at (50,0,0). The reference (0,0,0) is 50 away in direction (-1,0,0), the
                // angle is π, and the length becomes -50. Lengths of 0.001 or less are left
                // unsigned, since their direction is unreliable.
                if (lengTmp > 0.001 && Math.PI - angle1 < 0.001)
                {
                    lengTmp *= -1;
                }
                if (lengNew > 0.001 && Math.PI - angle2 < 0.001)
                {
                    lengNew *= -1;
                }

                // The same construction along UpDirection yields the vertical counterpart of the
                // horizontal distances above.
                Line oLinetemplateViewRightDirection2 = LineUtils.NewLineUnbound(templateView.Origin, templateView.UpDirection);
                Line lineTmpUp = LineUtils.NewLineUnbound(newView.Origin, newView.UpDirection);

                XYZ templatepoint2 = GetPointProjected(oLinetemplateViewRightDirection2, new XYZ(0, 0, 0));
                XYZ newpoint2 = GetPointProjected(lineTmpUp, new XYZ(0, 0, 0));

                // Bottom crop edge in model space, from Outline.Min.V scaled to model units.
                XYZ startpointTmp2 = templateView.Origin + templateView.UpDirection * (templateView.Outline.Min.V * templateView.Scale);
                XYZ startpointnew2 = newView.Origin + newView.UpDirection * (newView.Outline.Min.V * newView.Scale);

                var dlinaupTmp = startpointTmp2.DistanceTo(templatepoint2);
                var dlinaupNew = startpointnew2.DistanceTo(newpoint2);

                var vectorY_Tmp_Up = (templatepoint2 - startpointTmp2).Normalize();
                var vectorY_New_Up = (newpoint2 - startpointnew2).Normalize();
                var angleTmpUp = vectorY_Tmp_Up.AngleTo(templateView.UpDirection);
                var angleNewUp = vectorY_New_Up.AngleTo(newView.UpDirection);

                // Same sign rule as for the horizontal distances: an angle of π to UpDirection
                // means the reference lies below the bottom edge.
                if (dlinaupTmp > 0.001 && Math.PI - angleTmpUp < 0.001)
                {
                    dlinaupTmp *= -1;
                }
                if (dlinaupNew > 0.001 && Math.PI - angleNewUp < 0.001)
                {
                    dlinaupNew *= -1;
                }

                // Both differences are divided by the new view's scale. Example: template distance
                // 40, new distance 60, scale 100 gives (60-40)/100 = 0.2 sheet feet. The new
                // viewport's minimum X is then 0.2 less than the template's, offsetting the origin
                // sitting 0.2 further from the new view's edge.
                var resultdlTmp = (lengNew - lengTmp) / newView.Scale;
                var resultdlTmp2 = (dlinaupNew - dlinaupTmp) / newView.Scale;

                return new UV(boundingBoxMinTemplateViewport.X - resultdlTmp, boundingBoxMinTemplateViewport.Y - resultdlTmp2);
            }
        }
        catch
        {
        }
        return null;
    }


    /// <summary>
    /// Returns the closest point on the line to the given point, or null when Project yields no
    /// result or no point.
    /// </summary>
    static XYZ GetPointProjected(Line line, XYZ point)
    {
        IntersectionResult result = line.Project(point);
        if (result is not null && result.XYZPoint is not null)
        {
            return result.XYZPoint;
        }
        return null;
    }
    /// <summary>
    /// Returns the first point among the intersection results of the two lines, or null when there
    /// are none.
    /// </summary>
    static XYZ GetLinesIntersectionPoint(Line oLine1, Line oLine2)
    {
        IntersectionResultArray results = null;
        XYZ ret = null;

        // Intersect fills results through the out argument; the null check below covers a call
        // that leaves it unset.
        oLine1.Intersect(oLine2, out results);

        if (results is not null)
        {
            foreach (IntersectionResult result in results)
            {
                if (result.XYZPoint is not null)
                {
                    return result.XYZPoint;
                }
            }
        }
        return ret;
    }

    /// <summary>
    /// Moves the viewport so its outline minimum lands on loc, which is the convention every
    /// CalculateLocation variant returns. Example: loc (1.0, 0.5) with the current minimum at (0.8,
    /// 0.6) moves it by (0.2, -0.1, 0). The move runs in the active UI document and uses a Viewport
    /// cast, so other element types throw.
    /// </summary>
    public static void MoveVieport(UV loc, ViewSheet sheet, Element viewPort)
    {
        // Z is forced to 0 on both points so the move stays in the sheet plane.
        XYZ pt = new(loc.U, loc.V, 0);
        var outline = BoundingBoxUtils.GetBoxOutline((Viewport)viewPort);
        var min = outline.MinimumPoint;
        XYZ pt1 = new(min.X, min.Y, 0);

        //Move the viewport (the min. point)
        XYZ direction = pt - pt1;
        TransformationUtils.Move(CommonUiApplication.Application.ActiveUIDocument.Document, viewPort, direction);
    }

    /// <summary>
    /// True only when recalculation is not suppressed, both views share a scale, and the pair is
    /// one that CalculateLocation handles (plan with plan, section with section, elevation with
    /// elevation). Any exception gives false.
    /// </summary>
    public static bool IsOriginRecalculationNeeded(View view, View TemplateView, bool notRecalculate)
    {
        try
        {
            if (notRecalculate)
            {
                return false;
            }
            // Differing scales turn recalculation off entirely, whatever the view types.
            if (TemplateView.Scale != view.Scale)
            {
                return false;
            }
            if (view.ViewType == ViewType.CeilingPlan ||
                view.ViewType == ViewType.FloorPlan ||
                view.ViewType == ViewType.AreaPlan ||
                view.ViewType == ViewType.EngineeringPlan)
            {
                if (TemplateView.ViewType == ViewType.CeilingPlan ||
                    TemplateView.ViewType == ViewType.FloorPlan ||
                    TemplateView.ViewType == ViewType.AreaPlan ||
                    TemplateView.ViewType == ViewType.EngineeringPlan)
                {
                    return true;
                }
            }
            if (view.ViewType == ViewType.Section && TemplateView.ViewType == ViewType.Section)
            {
                return true;
            }
            if (view.ViewType == ViewType.Elevation && TemplateView.ViewType == ViewType.Elevation)
            {
                return true;
            }
        }
        catch
        {
        }
        return false;
    }

    /// <summary>
    /// Works in model X and Y directly, not along the view's right and up directions. The result is
    /// the template viewport's outline minimum, shifted by two differences divided by the new
    /// view's scale: the difference between the two views' scaled outline-minimum offsets, and the
    /// difference between their origins. Example: both at scale 100 with Min.U -0.5, template
    /// origin X 0, new origin X 10. The outline term is 0, the origin term is (0-10)/100 = -0.1,
    /// and the result X is the template minimum X plus 0.1.
    /// </summary>
    public static UV CalculateLocationPlan(Element TemplateViewport, View TemplateView, View NewView, ViewSheet TemplateSheet, ViewSheet NewSheet)
    {
        try
        {
            if (TemplateViewport != null)
            {
                // The template viewport's sheet-space corner comes from its outline minimum,
                // unlike the section path, which reads its bounding box.
                var templateViewBoundingBoxMinPoint = BoundingBoxUtils.GetBoxOutline((Viewport)TemplateViewport).MinimumPoint;
                XYZ originPointTemplateView = TemplateView.Origin;
                int scaleTemplateView = TemplateView.Scale;
                BoundingBoxUV boundingBoxUVtemplateView = TemplateView.Outline;
                // Model-space offset of the template outline corner from its origin. Z is copied
                // from the origin but never read.
                XYZ templateViewBoundingBoxMinPointLocationFromOrigin = new(scaleTemplateView * boundingBoxUVtemplateView.Min.U, scaleTemplateView * boundingBoxUVtemplateView.Min.V, originPointTemplateView.Z);
                XYZ originPointNewView = NewView.Origin;
                int scaleNewView = NewView.Scale;
                BoundingBoxUV boundingBoxUVnewView = NewView.Outline;
                XYZ newViewBoundingBoxMinPointLocationFromOrigin = new(scaleNewView * boundingBoxUVnewView.Min.U, scaleNewView * boundingBoxUVnewView.Min.V, originPointNewView.Z);
                // Both distance terms are divided by the new view's scale, turning model feet into
                // sheet feet.
                var templateViewMinPointDistanceToBBoxMinPointX = (templateViewBoundingBoxMinPointLocationFromOrigin.X - newViewBoundingBoxMinPointLocationFromOrigin.X) / scaleNewView;
                var templateViewMinPointDistanceToBBoxMinPointY = (templateViewBoundingBoxMinPointLocationFromOrigin.Y - newViewBoundingBoxMinPointLocationFromOrigin.Y) / scaleNewView;
                var originPointTemplateViewDistanceToOriginPointNewViewX = (originPointTemplateView.X - originPointNewView.X) / scaleNewView;
                var originPointTemplateViewDistanceToOriginPointNewViewY = (originPointTemplateView.Y - originPointNewView.Y) / scaleNewView;
                var locationX = templateViewMinPointDistanceToBBoxMinPointX + originPointTemplateViewDistanceToOriginPointNewViewX;
                var locationY = templateViewMinPointDistanceToBBoxMinPointY + originPointTemplateViewDistanceToOriginPointNewViewY;
                var resultUV = new UV(templateViewBoundingBoxMinPoint.X - locationX, templateViewBoundingBoxMinPoint.Y - locationY);
                return resultUV;
            }
        }
        catch
        {
        }
        return null;
    }

    /// <summary>
    /// Lazily yields every Level in the active document. Because this is an iterator, the collector
    /// is only built when enumeration starts, against whichever document is active then.
    /// </summary>
    public static IEnumerable<Level> GetLevels()
    {
        var collector = new FilteredElementCollector(CommonUiApplication.Application.ActiveUIDocument.Document);
        collector.OfClass(typeof(Level));
        var levels = collector.GetEnumerator();
        while (levels.MoveNext())
            yield return levels.Current as Level;
    }

    /// <summary>
    /// Выбор листов
    /// </summary>
    /// <param name="config">конфиг</param>
    public static DialogResult SelectSheet(ref SheetGeneratorInfo config)
    {

        // Reset before the dialog, so a cancel or an empty selection leaves an empty list rather
        // than an earlier selection.
        config.Sheets = new List<SheetInfo>();
        var sheets = SheetManager.GetSheets();
        var table = new System.Data.DataTable();
        // The hidden first column holds the SheetInfo object itself. Selected rows are mapped back
        // to sheets through it, not by name.
        table.Columns.Add(GlobalConstantsSS.ColumnName_SheetInfo, typeof(SheetInfo));
        table.Columns.Add(GlobalConstantsSS.ColumnName_Name);
        foreach (var kvp in sheets)
        {
            // The dictionary key is the displayed sheet name and the value is the SheetInfo stored
            // in the hidden column.
            table.Rows.Add(new object[] { kvp.Value, kvp.Key });
        }

        GC.Collect();
        var tittle = Tallenex.Mui.Localization.GetString("_SelectSheets");
        var nameHeader = Tallenex.Mui.Localization.GetString("_Sheets");
        var f = new FormShowData(table.DefaultView, tittle, DataGridViewSelectionMode.FullRowSelect, new[] { false, true, false }, new[] { 10, 500 },
            new string[] { GlobalConstantsSS.ColumnName_SheetInfo, nameHeader });

        // The progress window is hidden before the modal dialog so it does not sit over the form.
        ProgressUtilities.Hide();

        DialogResult res = f.ShowDialog();
        if (f.DialogResult == DialogResult.OK)
        {
            var rows = f.dataGrid.SelectedRows;
            // A null SelectedRows collection is reported as Cancel even though the user pressed
            // OK.
            if (rows is not null)
            {
                var outList = new List<SheetInfo>();
                foreach (DataGridViewRow row in rows)
                {
                    try
                    {
                        // A cell whose value is not a SheetInfo yields null, and that null is
                        // still added to the list. The catch only absorbs exceptions from the cell
                        // lookup.
                        var sheetData = row.Cells[GlobalConstantsSS.ColumnName_SheetInfo].Value as SheetInfo;
                        outList.Add(sheetData);
                    }
                    catch (Exception)
                    {
                    }
                }
                config.Sheets = outList;
            }
            else
            {
                res = DialogResult.Cancel;
            }
        }
        return res;
    }

    /// <summary>
    /// Shows a localized warning box under the progress title, after hiding the progress window so
    /// the box is visible. Any exception is swallowed.
    /// </summary>
    public static void ShowMessage(string messageCode)
    {
        try
        {
            ProgressUtilities.Hide();
            MessageBox.Show(Tallenex.Mui.Localization.GetString(messageCode), Core.Core.FormProgressTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Builds the "only not selected views" checkbox and wires it to ProceedViewsOnSelectionGrid.
    /// It is added to the form's bottom-left table, with the index argument passed as the column
    /// and the row fixed at 0.
    /// </summary>
    public static void AddNotSelectedViewsCheckBox(ref CheckBox checkBoxOnlyNotSelectedViews, ref FormShowData f, int tableLayoutPanelContainerRowIndex)
    {
        checkBoxOnlyNotSelectedViews = new CheckBox();
        checkBoxOnlyNotSelectedViews.AutoSize = true;
        checkBoxOnlyNotSelectedViews.Location = new System.Drawing.Point(12, 12);
        checkBoxOnlyNotSelectedViews.Name = "checkBoxOnlyNotSelectedViews";
        checkBoxOnlyNotSelectedViews.Size = new System.Drawing.Size(80, 17);
        checkBoxOnlyNotSelectedViews.TabIndex = 0;
        checkBoxOnlyNotSelectedViews.Text = Tallenex.Mui.Localization.GetString("msg20");
        checkBoxOnlyNotSelectedViews.UseVisualStyleBackColor = true;
        checkBoxOnlyNotSelectedViews.Dock = System.Windows.Forms.DockStyle.Bottom;
        // The handler is attached before Checked is set, so the change below fires it.
        checkBoxOnlyNotSelectedViews.CheckedChanged += ProceedViewsOnSelectionGrid;
        f.TableLayoutBottomLeft.Controls.Add(checkBoxOnlyNotSelectedViews, tableLayoutPanelContainerRowIndex, 0);
        // Set last, once the box is on the form, so the CheckedChanged handler can find the form
        // via FindForm and hide already-placed views at once. The box starts unchecked, so setting
        // true always raises the event.
        checkBoxOnlyNotSelectedViews.Checked = true;
    }

    /// <summary>
    /// Runs once SelectViews' form is shown. It first rebuilds the notes layout, which moves the
    /// message label out of the bottom-left table, and then adds the checkbox there at column 1.
    /// The checkbox reference is stored in SheetManager.CheckBoxOnlyNotSelectedViews.
    /// </summary>
    static void FormShowData_FormAfterShown(object sender, EventArgs e)
    {
        FormShowData f = sender as FormShowData;
        if (f is not null)
        {
            ManageFormDesignForNotes(f);
            UtilitiesSS.AddNotSelectedViewsCheckBox(ref SheetManager.CheckBoxOnlyNotSelectedViews, ref f, 1);
        }
    }
    /// <summary>
    /// Inserts a notes group box at the top cell of the form's main table. It holds an instruction
    /// label above a row that pairs a view-count label with the form's existing message label.
    /// Layout is suspended on every new container and on the form while they are built, then
    /// resumed and performed. Failures are swallowed and the form is left as it stood.
    /// </summary>
    internal static void ManageFormDesignForNotes(FormShowData f)
    {
        try
        {
            var tableLayoutPanelNotesMain = new System.Windows.Forms.TableLayoutPanel();
            var groupBoxNotes = new System.Windows.Forms.GroupBox();
            var tableLayoutPanelNote = new System.Windows.Forms.TableLayoutPanel();
            var tableLayoutPanelSelection = new System.Windows.Forms.TableLayoutPanel();
            var labelViewCount = new System.Windows.Forms.Label();
            var labelNote = new System.Windows.Forms.Label();
            tableLayoutPanelNotesMain.SuspendLayout();
            groupBoxNotes.SuspendLayout();
            tableLayoutPanelNote.SuspendLayout();
            tableLayoutPanelSelection.SuspendLayout();
            f.SuspendLayout();
            // The message label is detached from the bottom-left table here and re-added below
            // inside the selection panel, next to the count label.
            f.TableLayoutBottomLeft.Controls.Remove(f._msg);
            // 
            // groupBoxNotes
            // 
            groupBoxNotes.AutoSize = true;
            groupBoxNotes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            groupBoxNotes.Controls.Add(tableLayoutPanelNote);
            groupBoxNotes.Dock = System.Windows.Forms.DockStyle.Fill;
            groupBoxNotes.Location = new System.Drawing.Point(0, 0);
            groupBoxNotes.Padding = new System.Windows.Forms.Padding(10);
            groupBoxNotes.Margin = new System.Windows.Forms.Padding(0, 0, 0, 10);
            groupBoxNotes.Name = "groupBoxNotes";
            groupBoxNotes.Size = new System.Drawing.Size(10, 10);
            groupBoxNotes.TabIndex = 0;
            groupBoxNotes.TabStop = false;
            groupBoxNotes.Text = Tallenex.Mui.Localization.GetString("groupBoxNotes");
            // 
            // tableLayoutPanelNotesMain
            // 
            tableLayoutPanelNotesMain.AutoSize = true;
            tableLayoutPanelNotesMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            tableLayoutPanelNotesMain.ColumnCount = 1;
            tableLayoutPanelNotesMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            tableLayoutPanelNotesMain.Controls.Add(groupBoxNotes, 0, 0);
            tableLayoutPanelNotesMain.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanelNotesMain.Margin = new System.Windows.Forms.Padding(10, 0, 10, 10);
            tableLayoutPanelNotesMain.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanelNotesMain.Name = "tableLayoutPanelNotesMain";
            tableLayoutPanelNotesMain.RowCount = 1;
            tableLayoutPanelNotesMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            // A fixed 68-pixel row style is added alongside the auto-size style for this panel.
            tableLayoutPanelNotesMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68F));
            tableLayoutPanelNotesMain.Size = new System.Drawing.Size(0, 0);
            tableLayoutPanelNotesMain.TabIndex = 8;
            // 
            // tableLayoutPanelNote
            //
            tableLayoutPanelNote.AutoSize = true;
            tableLayoutPanelNote.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            tableLayoutPanelNote.ColumnCount = 1;
            tableLayoutPanelNote.ColumnStyles.Add(new global::System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanelNote.Controls.Add(tableLayoutPanelSelection, 0, 1);
            tableLayoutPanelNote.Controls.Add(labelNote, 0, 0);
            tableLayoutPanelNote.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanelNote.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanelNote.Name = "tableLayoutPanelNote";
            tableLayoutPanelNote.RowCount = 2;
            tableLayoutPanelNote.RowStyles.Add(new global::System.Windows.Forms.RowStyle());
            tableLayoutPanelNote.RowStyles.Add(new global::System.Windows.Forms.RowStyle());
            tableLayoutPanelNote.Size = new System.Drawing.Size(0, 0);
            tableLayoutPanelNote.TabIndex = 0;
            // 
            // tableLayoutPanelSelection
            //
            tableLayoutPanelSelection.AutoSize = true;
            tableLayoutPanelSelection.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            tableLayoutPanelSelection.ColumnCount = 2;
            tableLayoutPanelSelection.ColumnStyles.Add(new global::System.Windows.Forms.ColumnStyle());
            tableLayoutPanelSelection.ColumnStyles.Add(new global::System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            // The relocated message label takes the stretching second column, while the count
            // label sits in the auto-sized first column.
            tableLayoutPanelSelection.Controls.Add(f._msg, 1, 0);
            tableLayoutPanelSelection.Controls.Add(labelViewCount, 0, 0);
            tableLayoutPanelSelection.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanelSelection.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanelSelection.Margin = new System.Windows.Forms.Padding(0, 0, 0, 0);
            tableLayoutPanelSelection.Name = "tableLayoutPanelSelection";
            tableLayoutPanelSelection.RowCount = 1;
            tableLayoutPanelSelection.RowStyles.Add(new global::System.Windows.Forms.RowStyle());
            tableLayoutPanelSelection.Size = new System.Drawing.Size(0, 0);
            tableLayoutPanelSelection.TabIndex = 0;

            // 
            // labelViewCount
            // 
            labelViewCount.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Left));
            labelViewCount.AutoSize = true;
            labelViewCount.Location = new System.Drawing.Point(0, 0);
            labelViewCount.Name = "labelViewCount";
            labelViewCount.Size = new System.Drawing.Size(64, 13);
            labelViewCount.TabIndex = 6;
            // Chooses the label by the static ViewCount that SelectViews set just before showing
            // the form. A positive value shows the replace count; otherwise the count of already
            // selected viewports is shown.
            if (UtilitiesSS.ViewCount > 0)
            {
                labelViewCount.Text = Tallenex.Mui.Localization.GetString("labelViewsToReplace", UtilitiesSS.ViewCount.ToString());
            }
            else
            {
                labelViewCount.Text = Tallenex.Mui.Localization.GetString("labelExistingViewports", UtilitiesSS.SelectedViewPortsCount.ToString());
            }
            // 
            // labelNote
            //
            labelNote.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Left));
            labelNote.AutoSize = true;
            labelNote.Location = new System.Drawing.Point(0, 0);
            labelNote.Margin = new System.Windows.Forms.Padding(0, 0, 0, 0);
            labelNote.Name = "labelNote";
            labelNote.Size = new System.Drawing.Size(19, 13);
            labelNote.TabIndex = 1;
            labelNote.Text = Tallenex.Mui.Localization.GetString("labelSelectViewsForPlace");
            //
            // FormShowData
            //
            f.ClientSize = new System.Drawing.Size(900, 800);
            f.TableLayoutMain.Controls.Add(tableLayoutPanelNotesMain, 0, 0);
            // Layout is resumed on each panel and then on the form, and PerformLayout lets the
            // auto-sized panels measure their new children.
            tableLayoutPanelNotesMain.ResumeLayout(false);
            tableLayoutPanelNotesMain.PerformLayout();
            groupBoxNotes.ResumeLayout(false);
            groupBoxNotes.PerformLayout();
            tableLayoutPanelNote.ResumeLayout(false);
            tableLayoutPanelNote.PerformLayout();
            tableLayoutPanelSelection.ResumeLayout(false);
            tableLayoutPanelSelection.PerformLayout();
            f.ResumeLayout(false);
            f.PerformLayout();
        }
        catch
        {
        }
    }

    /// <summary>
    /// Выбор параметров
    /// </summary>
    public static DialogResult GetRuleParameters(ref SheetGeneratorInfo config, out RuleParameterSet returnRuleParameterSet, RuleParameterSet additionalRuleParameterSet)
    {
        // Initialized first because out parameters must be assigned; a cancelled dialog returns
        // this empty set.
        returnRuleParameterSet = new RuleParameterSet();
        // Loads the saved Core set. Null means nothing usable was saved, so six boolean defaults,
        // all false, are built instead.
        RuleParameterSet ps = RuleParameterSet.Init(GlobalConstantsSS.RuleParameterSetName_Core);

        if (ps is null)
        {
            ps = new RuleParameterSet();
            ps.CaptionWidth = 150;
            ps.RuleParameters = new List<RuleParameter>();
            RuleParameter p1 = new RuleParameter();
            p1.Name = GlobalConstantsSS.RuleParameterName_Scale;
            p1.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Scale;
            p1.Caption = Tallenex.Mui.Localization.GetString("_Scale");
            p1.ValueString = Convert.ToString(false);
            p1.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p1);
            RuleParameter p2 = new RuleParameter();
            p2.Name = GlobalConstantsSS.RuleParameterName_Crop;
            p2.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Crop;
            p2.Caption = Tallenex.Mui.Localization.GetString("_Crop");
            p2.ValueString = Convert.ToString(false);
            p2.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p2);
            RuleParameter p3 = new RuleParameter();
            p3.Name = GlobalConstantsSS.RuleParameterName_KeepCrop;
            p3.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_KeepCrop;
            p3.Caption = Tallenex.Mui.Localization.GetString("_KeepCrop");
            p3.ValueString = Convert.ToString(false);
            p3.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p3);
            RuleParameter p4 = new RuleParameter();
            p4.Name = GlobalConstantsSS.RuleParameterName_VisualStyle;
            p4.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_VisualStyle;
            p4.Caption = Tallenex.Mui.Localization.GetString("CreateSheetsSettings_rbVisualStyle");
            p4.ValueString = Convert.ToString(false);
            p4.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p4);
            RuleParameter p5 = new RuleParameter();
            p5.Name = GlobalConstantsSS.RuleParameterName_DetailLevel;
            p5.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_DetailLevel;
            p5.Caption = Tallenex.Mui.Localization.GetString("CreateSheetsSettings_rbDetailLevel");
            p5.ValueString = Convert.ToString(false);
            p5.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p5);
            RuleParameter p6 = new RuleParameter();
            p6.Name = GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin;
            p6.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_PlacementMethodOrigin;
            p6.Caption = Tallenex.Mui.Localization.GetString("CreateSheetsSettings_rbOriginToOrigin");
            p6.ValueString = Convert.ToString(false);
            p6.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p6);
        }

        // Caller-supplied parameters are appended to whichever set was loaded or built, so they
        // appear in the same grid.
        if (additionalRuleParameterSet is not null && additionalRuleParameterSet.RuleParameters is not null)
        {
            foreach (var rp in additionalRuleParameterSet.RuleParameters)
            {
                ps.RuleParameters.Add(rp);
            }
        }

        // Tooltips for Scale, Crop, VisualStyle, DetailLevel and PlacementMethodOrigin are
        // overwritten from constants, so a loaded set always shows the current text.
        foreach (var rp in ps.RuleParameters)
        {
            if (rp.Name == GlobalConstantsSS.RuleParameterName_Scale)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Scale;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_Crop)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Crop;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_VisualStyle)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_VisualStyle;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_DetailLevel)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_DetailLevel;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_PlacementMethodOrigin;
            }
        }

        string strTitle = Tallenex.Mui.Localization.GetString("CreateSheetsSettings");
        FormRuleParameters f = new FormRuleParameters(ps, strTitle, false);

        f.dgData.Columns["Caption"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        f.dgData.Columns["Value"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
        // Shrinks the dialog by 150 pixels after construction to suit the short parameter list.
        f.Height -= 150;

        f.ShowDialog();
        if (f.DialogResult == DialogResult.OK)
        {
            // OriginToOrigin and CenterToCenter are kept as exact opposites, so one of the two
            // placement modes is always set.
            config.OriginToOrigin = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin);
            config.CenterToCenter = !config.OriginToOrigin;
            config.Crop = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_Crop);
            config.KeepCrop = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_KeepCrop);
            config.Scale = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_Scale);
            config.VisualStyle = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_VisualStyle);
            config.DetailLevel = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_DetailLevel);
            // ViewTemplate is read here even though the default Core set has no such parameter; it
            // can only come from the loaded set or the additional set.
            config.ViewTemplate = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_ViewTemplate);
            returnRuleParameterSet = f.ParameterSet;
            // The set is saved under the Core name with the six core parameter names passed
            // alongside it.
            RuleParameterSet.Serialize(GlobalConstantsSS.RuleParameterSetName_Core, returnRuleParameterSet, new[] { GlobalConstantsSS.RuleParameterName_Scale, GlobalConstantsSS.RuleParameterName_Crop, GlobalConstantsSS.RuleParameterName_KeepCrop, GlobalConstantsSS.RuleParameterName_VisualStyle, GlobalConstantsSS.RuleParameterName_DetailLevel, GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin });
        }
        return f.DialogResult;
    }

    /// <summary>
    /// Выбор параметров
    /// </summary>
    public static DialogResult GetRuleParametersMini(ref SheetGeneratorInfo config, out RuleParameterSet returnRuleParameterSet)
    {
        // Same flow as GetRuleParameters but with the Mini set. It has no KeepCrop or
        // placement-method parameters and adds ViewTemplate, and on OK it leaves OriginToOrigin,
        // CenterToCenter and KeepCrop in config untouched.
        returnRuleParameterSet = new RuleParameterSet();
        RuleParameterSet ps = RuleParameterSet.Init(GlobalConstantsSS.RuleParameterSetName_Mini);

        // Defaults are built when the loaded set has no parameter list; the result of Init is
        // dereferenced without a null check.
        if (ps.RuleParameters is null)
        {
            ps = new RuleParameterSet();
            ps.CaptionWidth = 150;
            ps.RuleParameters = new List<RuleParameter>();
            RuleParameter p1 = new RuleParameter();
            p1.Name = GlobalConstantsSS.RuleParameterName_Scale;
            p1.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Scale;
            p1.Caption = Tallenex.Mui.Localization.GetString("_Scale");
            p1.ValueString = Convert.ToString(false);
            p1.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p1);
            RuleParameter p2 = new RuleParameter();
            p2.Name = GlobalConstantsSS.RuleParameterName_Crop;
            p2.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Crop;
            p2.Caption = Tallenex.Mui.Localization.GetString("_Crop");
            p2.ValueString = Convert.ToString(false);
            p2.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p2);
            RuleParameter p4 = new RuleParameter();
            p4.Name = GlobalConstantsSS.RuleParameterName_VisualStyle;
            p4.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_VisualStyle;
            p4.Caption = Tallenex.Mui.Localization.GetString("CreateSheetsSettings_rbVisualStyle");
            p4.ValueString = Convert.ToString(false);
            p4.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p4);
            RuleParameter p5 = new RuleParameter();
            p5.Name = GlobalConstantsSS.RuleParameterName_DetailLevel;
            p5.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_DetailLevel;
            p5.Caption = Tallenex.Mui.Localization.GetString("CreateSheetsSettings_rbDetailLevel");
            p5.ValueString = Convert.ToString(false);
            p5.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p5);
            RuleParameter p7 = new RuleParameter();
            p7.Name = GlobalConstantsSS.RuleParameterName_ViewTemplate;
            p7.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_ViewTemplate;
            p7.Caption = Tallenex.Mui.Localization.GetString("CreateSheetsSettings_rbViewTemplate");
            p7.ValueString = Convert.ToString(false);
            p7.SetDataType(typeof(bool));
            ps.RuleParameters.Add(p7);
        }

        // Same tooltip refresh as the Core dialog, with ViewTemplate in place of the placement
        // method.
        foreach (var rp in ps.RuleParameters)
        {
            if (rp.Name == GlobalConstantsSS.RuleParameterName_Scale)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Scale;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_Crop)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_Crop;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_VisualStyle)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_VisualStyle;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_DetailLevel)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_DetailLevel;
            }
            else if (rp.Name == GlobalConstantsSS.RuleParameterName_ViewTemplate)
            {
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_ViewTemplate;
            }
        }

        string strTitle = Tallenex.Mui.Localization.GetString("CreateSheetsSettings");
        FormRuleParameters f = new FormRuleParameters(ps, strTitle, false);

        f.dgData.Columns["Caption"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        f.dgData.Columns["Value"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
        f.Height -= 150;

        f.ShowDialog();
        if (f.DialogResult == DialogResult.OK)
        {
            config.Crop = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_Crop);
            config.Scale = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_Scale);
            config.VisualStyle = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_VisualStyle);
            config.DetailLevel = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_DetailLevel);
            config.ViewTemplate = f.ParameterSet.GetValueBoolean(GlobalConstantsSS.RuleParameterName_ViewTemplate);
            returnRuleParameterSet = f.ParameterSet;
            // Saved under the Mini name with its five parameter names, separate from the Core set.
            RuleParameterSet.Serialize(GlobalConstantsSS.RuleParameterSetName_Mini, returnRuleParameterSet, new[] { GlobalConstantsSS.RuleParameterName_Scale, GlobalConstantsSS.RuleParameterName_Crop, GlobalConstantsSS.RuleParameterName_VisualStyle, GlobalConstantsSS.RuleParameterName_DetailLevel, GlobalConstantsSS.RuleParameterName_ViewTemplate });
        }
        return f.DialogResult;
    }
    /// <summary>
    /// Выбор видов
    /// </summary>
    /// <param name="config">Конфиг</param>
    public static DialogResult SelectViews(ref SheetGeneratorInfo config, int count, List<ElementInfoCS> selectedViewports, bool addSchedules = false)
    {
        // Lists views (and schedules when addSchedules is true) with a hidden ViewInfo column, a
        // discipline and a name. Views matching already-selected viewports are dropped. It sets
        // the static counters, then shows the form with the after-shown layout handler and a
        // selection-count handler attached. On OK config.Views is replaced with the selected
        // views; on cancel it is left as it was.
        ViewManager mngr = new ViewManager();
        var views = mngr.GetViews(addSchedules);
        var table = new System.Data.DataTable();
        table.Columns.Add(GlobalConstantsSS.ColumnName_ViewInfo, typeof(ViewInfo));
        table.Columns.Add(GlobalConstantsSS.ColumnName_Discipline, typeof(string));
        table.Columns.Add(GlobalConstantsSS.ColumnName_ViewName);

        foreach (KeyValuePair<string, ViewInfo> kvp in views)
        {
            try
            {
                // Defaults to the "none" label. It is replaced only when the discipline parameter
                // exists and its integer maps to a ViewDiscipline name with a localized "label" +
                // name entry.
                string discipline = Tallenex.Mui.Localization.GetString("labelNone");
                Parameter parameter = ParameterUtilsAc.GetParameter(kvp.Value.View, BuiltInParameter.VIEW_DISCIPLINE);
                if (parameter is not null)
                {
                    try
                    {
                        int disciplineType = parameter.AsInteger();
                        discipline = Enum.GetName(typeof(ViewDiscipline), disciplineType);
                        discipline = Tallenex.Mui.Localization.GetString("label" + discipline);
                    }
                    catch
                    {
                    }
                }
                // A view whose row cannot be built is skipped silently by the surrounding catch.
                table.Rows.Add(new object[] { kvp.Value, discipline, kvp.Key });
            }
            catch
            {

            }
        }
        // Rows for views already chosen are removed by exact display-name match. SqlEncode escapes
        // the name for the RowFilter expression, and a row is deleted only when exactly one row
        // matches, so duplicate names stay listed.
        foreach (ElementInfoCS item in selectedViewports)
        {
            View view = ViewManager.GetView(item.Element, views, true);
            if (view is not null)
            {
                var viewInfo = ViewManager.GetInfo(view);
                if (viewInfo is not null)
                {
                    var viewInfoName = viewInfo.DisplayName;
                    var findedRows = new System.Data.DataView(table, GlobalConstantsSS.ColumnName_ViewName + "='" + DataSetUtilities.SqlEncode(viewInfoName) + "'", "", System.Data.DataViewRowState.CurrentRows);
                    if (findedRows.Count == 1)
                    {
                        findedRows[0].Delete();
                    }
                }
            }
        }
        // AcceptChanges commits the deletions so the removed rows leave the table before it is
        // bound to the form.
        table.AcceptChanges();

        GC.Collect();
        var tittle = Tallenex.Mui.Localization.GetString("_SelectViews");
        var nameHeader_Discipline = LabelUtils.GetLabelFor(BuiltInParameter.VIEW_DISCIPLINE);
        var nameHeader_Views = Tallenex.Mui.Localization.GetString("_Views");
        // Both counters must be set before ShowDialog, because the after-shown handler reads them
        // while building the notes label.
        SelectedViewPortsCount = selectedViewports.Count;
        UtilitiesSS.ViewCount = count;
        var f = new FormShowData(table.DefaultView, tittle, DataGridViewSelectionMode.FullRowSelect, new[] { false, true, true }, new[] { 10, 200, 300 },
            new string[] { GlobalConstantsSS.ColumnName_ViewInfo, nameHeader_Discipline, nameHeader_Views }, count);
        f.FormatedMessage = Tallenex.Mui.Localization.GetString("msg24");

        f.ShowDataAfterShown += new EventHandler(FormShowData_FormAfterShown);
        f.SetStatisticsEvent += FormSelectView_SetStatisticsEvent;

        ProgressUtilities.Hide();

        DialogResult res = f.ShowDialog();
        // When SelectedRows is null the OK result is still returned and config.Views is left
        // unchanged.
        if (f.DialogResult == DialogResult.OK)
        {
            var rows = f.dataGrid.SelectedRows;
            if (rows is not null)
            {
                var outList = new List<ViewInfo>();
                foreach (DataGridViewRow row in rows)
                {
                    try
                    {
                        // As with sheets, a cell value that is not a ViewInfo adds a null entry.
                        var viewData = row.Cells[GlobalConstantsSS.ColumnName_ViewInfo].Value as ViewInfo;
                        outList.Add(viewData);
                    }
                    catch (Exception)
                    {
                    }
                }
                config.Views = outList;
            }
        }
        return res;
    }

    /// <summary>
    /// Refreshes the message label with the current number of selected grid rows whenever the form
    /// raises its statistics event.
    /// </summary>
    private static void FormSelectView_SetStatisticsEvent(object sender, EventArgs e)
    {
        FormShowData f = sender as FormShowData;
        if (f is not null)
        {
            f._msg.Text = Tallenex.Mui.Localization.GetString("labelSelectedViews") + " - " + f.dataGrid.SelectedRows.Count.ToString();
        }
    }

    /// <summary>
    /// When the checkbox is checked, every row whose view is already placed is deselected and
    /// hidden. Placement is tested against all sheets and the schedule instances in the active
    /// document. Unchecking shows every row again but does not restore the earlier selection.
    /// </summary>
    public static void ProceedViewsOnSelectionGrid(object sender, EventArgs e)
    {
        CheckBox cb = sender as CheckBox;
        if (cb is not null)
        {
            FormShowData f = cb.FindForm() as FormShowData;

            if (f is not null)
            {
                if (cb.Checked)
                {
                    var sheetsData = SheetManager.GetSheets();
                    // Schedule sheet instances are collected once and passed to every IsPlaced
                    // call, so schedules placed on sheets count as placed too.
                    var placedlist = CollectorUtils.GetElementsOfClass(CommonUiApplication.Application.ActiveUIDocument.Document, typeof(ScheduleSheetInstance));

                    foreach (DataGridViewRow row in f.dataGrid.Rows)
                    {
                        ViewInfo viewData = row.Cells[GlobalConstantsSS.ColumnName_ViewInfo].Value as ViewInfo;
                        if (viewData is not null && ViewManager.IsPlaced(sheetsData, viewData.View, placedlist))
                        {
                            DgvUtils.SetDataGridViewRowCellsSelected(row, false);
                            // When no cell is current, this row is made visible and its name cell
                            // made current, giving the check below a row index to compare.
                            if (f.dataGrid.CurrentCell is null)
                            {
                                row.Visible = true;
                                f.dataGrid.CurrentCell = row.Cells[GlobalConstantsSS.ColumnName_ViewName];
                            }
                            // WinForms will not hide the row that holds the current cell, so
                            // DgvUtils.SetDataGridViewCurrentCell is called with this row's index
                            // before the row is hidden.
                            if (row.Index == f.dataGrid.CurrentCell.RowIndex)
                            {
                                DgvUtils.SetDataGridViewCurrentCell(f.dataGrid, row.Index);
                            }
                            try
                            {
                                row.Visible = false;
                            }
                            catch
                            {
                                // If hiding still fails, the current cell is cleared and the hide
                                // is retried. A second failure leaves the row visible.
                                try
                                {
                                    f.dataGrid.CurrentCell = null;
                                    row.Visible = false;
                                }
                                catch
                                {

                                }
                            }
                        }
                    }
                }
                else
                {
                    foreach (DataGridViewRow row in f.dataGrid.Rows)
                    {
                        row.Visible = true;
                    }
                }
            }
        }
    }

    /// <summary>
    /// Returns the view's MainView parameter only when it is a Yes/No parameter. Missing
    /// parameters, other data types and exceptions all give null.
    /// </summary>
    public static Parameter GetMainViewParameter(View v)
    {
        Parameter result = null;
        try
        {
            Parameter p = ParameterUtilsAc.GetParameter(v, GlobalConstantsSS.ParameterName_MainView);
            if (p is not null && p.Definition.GetDataType() == SpecTypeId.Boolean.YesNo)
            {
                result = p;
            }
        }
        catch
        {

        }
        return result;
    }
}
