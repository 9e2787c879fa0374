/*
 * Lets the user assign each view in a given list to a sheet through a two-column grid, then places
 * those views onto the chosen sheets in the active Revit document. The constructor fills the grid
 * with one row per view and fills the sheet combo with the keys from SheetManager.GetSheets. The
 * Load handler can then preset every row to one default sheet. On OK the grid is checked, each row
 * becomes a view-sheet pair, and each pair is placed inside its own SubTransaction, so a failed
 * pair is rolled back without undoing earlier ones. Crop and scale copying, and how each viewport
 * is positioned, follow the check boxes and radio buttons, which the constructor loads from the
 * config.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.SmartSheets.Classes;
using GalvoLio.ElementUtils;
using GalvoLio.Utilities;
using GalvoLio.Utilities.Extensions;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Forms;

internal class ViewSheetForm : Form
{
    /// <summary>
    /// When set before the form loads, every row's sheet cell is preset to this name.
    /// </summary>
    internal string DefaultSheetName;
    /// <summary>
    /// Together with TemplateViewport and DefaultSheet, read only by okButton_Click to decide
    /// whether to recompute each view's location instead of using the center of m_locationOnSheet.
    /// </summary>
    internal View TemplateView;
    internal Element TemplateViewport;
    internal ViewSheet DefaultSheet;
    /// <summary>
    /// Keyed by the same strings shown in the sheet combo column, so a selected cell value maps
    /// straight back to its SheetInfo.
    /// </summary>
    private SortedDictionary<string, SheetInfo> m_sheets;
    private List<ViewInfo> m_views;

    private ViewManager m_viewService = new ViewManager();

    /// <summary>
    /// Its center, from ViewManager.GetCenterPoint, is the default point on the sheet for every
    /// placed view.
    /// </summary>
    private BoundingBoxXYZ m_locationOnSheet;

    /// <summary>
    /// Crop region and flags copied onto each placed view when the crop box is checked.
    /// </summary>
    private CropInfo m_originalCrop;

    /// <summary>
    /// Scale copied onto placed views; a value of 0 skips it for non-perspective 3D views only.
    /// </summary>
    private int m_originalScale;

    private ElementType m_viewPortType;

    private IContainer components;

    private DataGridView mapGrid;

    private DataGridViewTextBoxColumn ViewColumn;

    private DataGridViewComboBoxColumn SheetColumn;

    private Button okButton;

    private Button cancelButton;

    private CheckBox scaleCheck;

    private CheckBox cropCheck;

    private GroupBox gBPlace;

    private GroupBox gBPlacementMethod;

    private RadioButton rbOriginToOrigin;

    private RadioButton rbCenterToCenter;

    /// <summary>
    /// InitializeComponent must run before any control or column is touched. Each row stores only
    /// the view's display name, which is later the sole key back to its ViewInfo, so two views with
    /// one display name both resolve to the first.
    /// </summary>
    public ViewSheetForm(List<ViewInfo> viewsToPlace,
        BoundingBoxXYZ location,
        CropInfo cropInfo,
        int scale,
        ElementType viewPortType,
        SheetGeneratorInfo config)
    {
        m_views = viewsToPlace;
        m_locationOnSheet = location;
        m_originalCrop = cropInfo;
        m_originalScale = scale;
        m_viewPortType = viewPortType;
        InitializeComponent();
        FormUtils.TextRendering.Set(this);
        Tallenex.Mui.Localization.SetControlsText(this);
        mapGrid.AutoGenerateColumns = false;
        mapGrid.Columns[GlobalConstantsSS.ColumnName_SheetColumn].HeaderText = Tallenex.Mui.Localization.GetString("lbSheet");
        mapGrid.Columns[GlobalConstantsSS.ColumnName_ViewColumn].HeaderText = Tallenex.Mui.Localization.GetString("lbView");
        m_sheets = SheetManager.GetSheets();
        foreach (KeyValuePair<string, SheetInfo> sheet in m_sheets)
        {
            SheetColumn.Items.Add(sheet.Key);
        }

        foreach (var view in m_views)
        {
            mapGrid.Rows.Add(view.DisplayName);
        }

        // The groups holding these controls are created hidden, so these config values set the
        // crop, scale and placement choices.
        scaleCheck.Checked = config.Scale;
        cropCheck.Checked = config.Crop;
        rbCenterToCenter.Checked = config.CenterToCenter;
        rbOriginToOrigin.Checked = config.OriginToOrigin;
    }

    private void cancelButton_Click(object sender, EventArgs e)
    {
        base.DialogResult = DialogResult.Cancel;
        Close();
    }

    private void okButton_Click(object sender, EventArgs e)
    {
        List<KeyValuePair<ViewInfo, ViewSheet>> tasks = new List<KeyValuePair<ViewInfo, ViewSheet>>();

        string errorMessage = null;
        // Counts distinct sheet names, with unset cells read as "". Any repeat makes the count
        // smaller than the row count: rows mapped to A, A, B give 2 distinct names against 3 rows
        // and show msg22. Two unset rows also collide on "".
        if (mapGrid.Rows
               .Cast<DataGridViewRow>()
               .Select(row => (row.Cells[1].Value != null) ? row.Cells[1].Value.ToString() : "")
               .Distinct()
               .Count() != mapGrid.Rows.Count)
        {
            errorMessage = Tallenex.Mui.Localization.GetString("msg22");
        }
        else
        {
            foreach (DataGridViewRow row2 in mapGrid.Rows)
            {
                // A single unset row passes the distinct check, so it is caught here; the error
                // message then keeps the placement loop from running.
                if (row2.Cells[1].Value == null)
                {
                    errorMessage = Tallenex.Mui.Localization.GetString("msg23");
                    tasks = null;
                    break;
                }

                ViewInfo viewToPlace = null;
                foreach (ViewInfo view in m_views)
                {
                    // Column 0 holds the view's display name and column 1 the sheet key, matching
                    // the column order in InitializeComponent.
                    if (view.DisplayName == row2.Cells[0].Value.ToString())
                    {
                        viewToPlace = view;
                        break;
                    }
                }

                ViewSheet sheet = null;
                foreach (KeyValuePair<string, SheetInfo> sheet2 in m_sheets)
                {
                    if (sheet2.Key == row2.Cells[1].Value.ToString())
                    {
                        sheet = SheetManager.GetSheet(sheet2.Value);
                        break;
                    }
                }

                tasks.Add(new KeyValuePair<ViewInfo, ViewSheet>(viewToPlace, sheet));
            }
        }

        if (!string.IsNullOrEmpty(errorMessage))
        {
            MessageBox.Show(errorMessage, Tallenex.Mui.Localization.GetString("msg015"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        }
        else
        {
            bool hadError = false;
            foreach (KeyValuePair<ViewInfo, ViewSheet> task in tasks)
            {
                // One SubTransaction per pair, so that rolling back affects only that view; the
                // Revit API requires an enclosing Transaction to be open on the document.
                SubTransaction st = new SubTransaction(CommonUiApplication.Application.ActiveUIDocument.Document);
                st.Start();

                ElementId originView = ElementIdWrapper.Create(task.Key.Id);
                UV location = ViewManager.GetCenterPoint(m_locationOnSheet);
                View view = CollectorUtils.GetElement(CommonUiApplication.Application.ActiveUIDocument.Document, originView) as View;

                // A view already on a sheet, other than a legend or area plan, must be duplicated
                // to be placed again. Yes duplicates it, a failed duplicate skips just this pair,
                // and No rolls back and stops all remaining pairs.
                if (ViewManager.IsPlaced(view) && view.ViewType != ViewType.Legend && view.ViewType != ViewType.AreaPlan)
                {
                    DialogResult dialogResult = MessageBox.Show(Tallenex.Mui.Localization.GetString("msg014", task.Key.DisplayName),
                        Tallenex.Mui.Localization.GetString("lbDuplicate"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                    if (dialogResult == DialogResult.Yes)
                    {
                        view = m_viewService.DuplicateView(view);
                        if (view == null)
                        {
                            MessageBox.Show(Tallenex.Mui.Localization.GetString("msg013", task.Key.DisplayName), Tallenex.Mui.Localization.GetString("lbDuplicate"), MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation);
                            st.RollBack();
                            continue;
                        }
                    }
                    else
                    {
                        st.RollBack();
                        break;
                    }
                }

                SetViewAndCrop(view);
                // Regenerates after the crop and scale changes so later location and viewport
                // calculations see the updated view.
                DocumentRefreshUtils.RegenerateDocument(CommonUiApplication.Application.ActiveUIDocument.Document);

                // When true, the location is derived from the template viewport and view instead
                // of the center of m_locationOnSheet; a null result rolls this pair back below.
                if (UtilitiesSS.IsOriginRecalculationNeeded(view, TemplateView, rbCenterToCenter.Checked))
                {
                    location = UtilitiesSS.CalculateLocation(TemplateViewport, TemplateView, view, task.Value, DefaultSheet);
                }

                if (location != null)
                {
                    ViewUtils.AddView(task.Value, view, location);
                    DocumentRefreshUtils.RegenerateDocument(CommonUiApplication.Application.ActiveUIDocument.Document);

                    // No viewport for the view on this sheet means placement did not take, so the
                    // pair is rolled back.
                    var viewports = ViewManager.GetViewport(view, task.Value);
                    if (viewports == null)
                    {
                        SubTransactionUtilities.RollBack(st);
                        continue;
                    }

                    // A failed type change is ignored, leaving the viewport with the type it was
                    // created with, and placement continues.
                    try
                    {
                        viewports.ChangeTypeId(m_viewPortType.Id);
                    }
                    catch
                    {
                    }

                    DocumentRefreshUtils.RegenerateDocument(CommonUiApplication.Application.ActiveUIDocument.Document);

                    // Repeats the earlier test to choose the final adjustment: either move the
                    // viewport to the computed location, or let SheetManager correct its position
                    // from the view.
                    if (UtilitiesSS.IsOriginRecalculationNeeded(view, TemplateView, rbCenterToCenter.Checked))
                    {
                        UtilitiesSS.MoveVieport(location, task.Value, viewports);
                    }
                    else
                    {
                        SheetManager.CorrectPosition(location, view, task.Value);
                    }

                    DocumentRefreshUtils.RegenerateDocument(CommonUiApplication.Application.ActiveUIDocument.Document);
                    st.Commit();
                }
                else
                {
                    st.RollBack();
                }
            }

            if (!hadError)
            {
                // Closing with OK also follows a No at the duplicate prompt, which stops placement
                // of the remaining pairs.
                base.DialogResult = DialogResult.OK;
                Close();
            }
        }
    }

    private void SetViewAndCrop(View view)
    {
        // The crop region is copied only to views other than sections and 3D views, and any
        // failure while setting it is ignored. The active and visible flags are copied for every
        // view type.
        if (cropCheck.Checked)
        {
            if (view.ViewType != ViewType.Section && view.ViewType != ViewType.ThreeD)
            {
                try
                {
                    view.CropBox = m_originalCrop.CropRegion;
                }
                catch (Exception)
                {
                }
            }

            view.CropBoxActive = m_originalCrop.CroppingEnalbed;
            view.CropBoxVisible = m_originalCrop.CropBoxVisible;
        }

        if (scaleCheck.Checked && IsViewTypeValid(view.ViewType))
        {
            View3D view3D = view as View3D;
            // Views that are not 3D always get the scale. A non-perspective 3D view gets it only
            // when the stored scale is nonzero, and a perspective view is never scaled but
            // triggers a warning naming it.
            if (view3D == null || (!view3D.IsPerspective && m_originalScale != 0))
            {
                view.Scale = m_originalScale;
            }

            if (view3D != null && view3D.IsPerspective)
            {
                MessageBox.Show(Tallenex.Mui.Localization.GetString("msg016", view3D.Name),
                    Tallenex.Mui.Localization.GetString("lbScale"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }
    }

    /// <summary>
    /// Returns false for schedule, report and sheet types, whose scale is then left unchanged.
    /// </summary>
    private bool IsViewTypeValid(ViewType type)
    {
        if (type == ViewType.ColumnSchedule || type == ViewType.Schedule || type == ViewType.PresureLossReport || type == ViewType.PanelSchedule || type == ViewType.LoadsReport ||
            type == ViewType.DrawingSheet || type == ViewType.CostReport)
        {
            return false;
        }

        return true;
    }

    private void ViewSheetForm_Load(object sender, EventArgs e)
    {
        // Errors while setting a cell are swallowed so that one bad row does not stop the rest. A
        // name missing from the combo items would surface through DataError, which
        // mapGrid_DataError silences.
        if (DefaultSheetName != null)
        {
            foreach (DataGridViewRow item in mapGrid.Rows)
            {
                try
                {
                    item.Cells[GlobalConstantsSS.ColumnName_SheetColumn].Value = DefaultSheetName;
                }
                catch
                {
                }
            }
        }
    }

    /// <summary>
    /// Handling the event with no code stops the grid from showing its default error dialog for
    /// invalid cell values.
    /// </summary>
    private void mapGrid_DataError(object sender, DataGridViewDataErrorEventArgs e)
    {
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }

        base.Dispose(disposing);
    }

    /// <summary>
    /// The column order in AddRange fixes View as Cells[0] and Sheet as Cells[1], which
    /// okButton_Click indexes directly. AllowUserToAddRows is false, so Rows.Count equals the
    /// number of views.
    /// </summary>
    private void InitializeComponent()
    {
        this.mapGrid = new System.Windows.Forms.DataGridView();
        this.ViewColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.SheetColumn = new System.Windows.Forms.DataGridViewComboBoxColumn();
        this.okButton = new System.Windows.Forms.Button();
        this.cancelButton = new System.Windows.Forms.Button();
        this.scaleCheck = new System.Windows.Forms.CheckBox();
        this.cropCheck = new System.Windows.Forms.CheckBox();
        this.gBPlace = new System.Windows.Forms.GroupBox();
        this.gBPlacementMethod = new System.Windows.Forms.GroupBox();
        this.rbOriginToOrigin = new System.Windows.Forms.RadioButton();
        this.rbCenterToCenter = new System.Windows.Forms.RadioButton();
        ((System.ComponentModel.ISupportInitialize)(this.mapGrid)).BeginInit();
        this.gBPlace.SuspendLayout();
        this.gBPlacementMethod.SuspendLayout();
        this.SuspendLayout();
        // 
        // mapGrid
        // 
        this.mapGrid.AllowUserToAddRows = false;
        this.mapGrid.AllowUserToDeleteRows = false;
        this.mapGrid.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
        this.mapGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
        this.mapGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this.mapGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ViewColumn,
            this.SheetColumn});
        this.mapGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
        this.mapGrid.Location = new System.Drawing.Point(12, 12);
        this.mapGrid.Name = "mapGrid";
        this.mapGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
        this.mapGrid.Size = new System.Drawing.Size(287, 262);
        this.mapGrid.TabIndex = 0;
        this.mapGrid.DataError += new System.Windows.Forms.DataGridViewDataErrorEventHandler(this.mapGrid_DataError);
        // 
        // ViewColumn
        // 
        this.ViewColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
        this.ViewColumn.HeaderText = "View";
        this.ViewColumn.Name = "ViewColumn";
        this.ViewColumn.ReadOnly = true;
        // 
        // SheetColumn
        // 
        this.SheetColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
        this.SheetColumn.HeaderText = "Sheet";
        this.SheetColumn.Name = "SheetColumn";
        // 
        // okButton
        // 
        this.okButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
        this.okButton.Location = new System.Drawing.Point(140, 280);
        this.okButton.Name = "okButton";
        this.okButton.Size = new System.Drawing.Size(75, 23);
        this.okButton.TabIndex = 5;
        this.okButton.Text = "&OK";
        this.okButton.UseVisualStyleBackColor = true;
        this.okButton.Click += new System.EventHandler(this.okButton_Click);
        // 
        // cancelButton
        // 
        this.cancelButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
        this.cancelButton.Location = new System.Drawing.Point(221, 280);
        this.cancelButton.Name = "cancelButton";
        this.cancelButton.Size = new System.Drawing.Size(75, 23);
        this.cancelButton.TabIndex = 4;
        this.cancelButton.Text = "&Cancel";
        this.cancelButton.UseVisualStyleBackColor = true;
        this.cancelButton.Click += new System.EventHandler(this.cancelButton_Click);
        // 
        // scaleCheck
        // 
        this.scaleCheck.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.scaleCheck.AutoSize = true;
        this.scaleCheck.Location = new System.Drawing.Point(6, 65);
        this.scaleCheck.Name = "scaleCheck";
        this.scaleCheck.Size = new System.Drawing.Size(53, 17);
        this.scaleCheck.TabIndex = 6;
        this.scaleCheck.Text = "Scale";
        this.scaleCheck.UseVisualStyleBackColor = true;
        // 
        // cropCheck
        // 
        this.cropCheck.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.cropCheck.AutoSize = true;
        this.cropCheck.Location = new System.Drawing.Point(6, 88);
        this.cropCheck.Name = "cropCheck";
        this.cropCheck.Size = new System.Drawing.Size(48, 17);
        this.cropCheck.TabIndex = 7;
        this.cropCheck.Text = "Crop";
        this.cropCheck.UseVisualStyleBackColor = true;
        // 
        // gBPlace
        // 
        this.gBPlace.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.gBPlace.Controls.Add(this.scaleCheck);
        this.gBPlace.Controls.Add(this.cropCheck);
        this.gBPlace.Location = new System.Drawing.Point(15, 123);
        this.gBPlace.Name = "gBPlace";
        this.gBPlace.Size = new System.Drawing.Size(284, 111);
        this.gBPlace.TabIndex = 9;
        this.gBPlace.TabStop = false;
        this.gBPlace.Text = "Place view and update";
        this.gBPlace.Visible = false;
        // 
        // gBPlacementMethod
        // 
        this.gBPlacementMethod.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.gBPlacementMethod.Controls.Add(this.rbOriginToOrigin);
        this.gBPlacementMethod.Controls.Add(this.rbCenterToCenter);
        this.gBPlacementMethod.Location = new System.Drawing.Point(15, 197);
        this.gBPlacementMethod.Name = "gBPlacementMethod";
        this.gBPlacementMethod.Size = new System.Drawing.Size(284, 69);
        this.gBPlacementMethod.TabIndex = 10;
        this.gBPlacementMethod.TabStop = false;
        this.gBPlacementMethod.Text = "Select placement method";
        this.gBPlacementMethod.Visible = false;
        // 
        // rbOriginToOrigin
        // 
        this.rbOriginToOrigin.AutoSize = true;
        this.rbOriginToOrigin.Location = new System.Drawing.Point(7, 44);
        this.rbOriginToOrigin.Name = "rbOriginToOrigin";
        this.rbOriginToOrigin.Size = new System.Drawing.Size(126, 17);
        this.rbOriginToOrigin.TabIndex = 9;
        this.rbOriginToOrigin.Text = "Model Origin to Origin";
        this.rbOriginToOrigin.UseVisualStyleBackColor = true;
        // 
        // rbCenterToCenter
        // 
        this.rbCenterToCenter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.rbCenterToCenter.AutoSize = true;
        this.rbCenterToCenter.Checked = true;
        this.rbCenterToCenter.Location = new System.Drawing.Point(7, 20);
        this.rbCenterToCenter.Name = "rbCenterToCenter";
        this.rbCenterToCenter.Size = new System.Drawing.Size(128, 17);
        this.rbCenterToCenter.TabIndex = 8;
        this.rbCenterToCenter.TabStop = true;
        this.rbCenterToCenter.Text = "View Center to Center";
        this.rbCenterToCenter.UseVisualStyleBackColor = true;
        // 
        // ViewSheetForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(308, 315);
        this.Controls.Add(this.okButton);
        this.Controls.Add(this.cancelButton);
        this.Controls.Add(this.mapGrid);
        this.Controls.Add(this.gBPlace);
        this.Controls.Add(this.gBPlacementMethod);
        this.Name = "ViewSheetForm";
        this.ShowIcon = false;
        this.Text = "Views";
        this.Load += new System.EventHandler(this.ViewSheetForm_Load);
        ((System.ComponentModel.ISupportInitialize)(this.mapGrid)).EndInit();
        this.gBPlace.ResumeLayout(false);
        this.gBPlace.PerformLayout();
        this.gBPlacementMethod.ResumeLayout(false);
        this.gBPlacementMethod.PerformLayout();
        this.ResumeLayout(false);

    }
}
