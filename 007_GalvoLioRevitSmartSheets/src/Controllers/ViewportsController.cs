/*
 * Adds a viewport panel to an element browser grid in Revit and runs the viewport placement and
 * replacement workflows behind its four buttons. InitController must run first. It builds the
 * panel, paints the gradient button backgrounds and hooks the grid's selection and context-menu
 * events. It also caches the browser, UI application and document that every handler reads. Each
 * button handler opens a SubTransaction, walks the user through dialogs that fill a
 * SheetGeneratorInfo, hands it to SheetManager, and commits only if the last dialog returns OK;
 * otherwise it rolls back. PrepareBidBrowserData fills view and sheet columns in the grid's
 * DataTable.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Text;
using System.Data.Common;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Color = System.Drawing.Color;
using Rectangle = System.Drawing.Rectangle;
using ElementExtentions = GalvoLio.ElementExtentions;
using RevitUtilitiesAc = GalvoLio.ElementUtils;
using RevitExtentionsAc = GalvoLio.Revit.Extentions;
using SheetsSmartAc = GalvoLio.Revit.SmartSheets;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartSheets.Controllers
{
    /// <summary>
    /// Controller for a browser of viewport elements. It inherits the parameter-info behaviour of
    /// its base control and implements the interfaces the grouping form and the grid use to call
    /// it. All of its state is set in InitController, so no handler here works before that call has
    /// run.
    /// </summary>
    public class ViewportsController : RevitExtentionsAc.Common.Controls.ElementInfoControler4SelectedParameters, 
        RevitExtentionsAc.Common.Interfaces.IFormModifyElementsGroupingByParametersController,
        RevitExtentionsAc.Common.Interfaces.IBidBrowserDataProceeder
    {
        /// <summary>
        /// Set from the element browser in InitController. The document is read from the active UI
        /// document once, at that moment, so every later transaction and regeneration acts on that
        /// document.
        /// </summary>
        private UIApplication _uiApp;
        private Document _document;
        private RevitExtentionsAc.Common.Controls.ElementBrowser _elementBrowser;
        /// <summary>
        /// Created once in InitController. _allViews holds the result of GetViewsAll(false) from
        /// that moment. The click handlers build new ViewManager instances and fetch fresh
        /// dictionaries instead of reading this cache.
        /// </summary>
        private SheetsSmartAc.Classes.ViewManager _viewManager;
        private SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> _allViews;

        private System.Windows.Forms.ToolTip toolTipReplaceViewPorts;
        private System.Windows.Forms.ToolTip toolTipPlaceViewPorts;
        private System.Windows.Forms.ToolTip toolTipPlaceNewViewports;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanelViewportsManagment;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanelPlace;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanelReplace;
        private System.Windows.Forms.GroupBox groupBoxReplaceViewports;
        private System.Windows.Forms.GroupBox groupBoxPlaceViewports;
        private System.Windows.Forms.Button buttonUsingSelectedViewports;
        private System.Windows.Forms.Button buttonUsingAllViewports;
        private System.Windows.Forms.Button buttonPlaceNewViewports;
        private System.Windows.Forms.Button buttonPlaceOnExistingSheets;

        // Кешировані растрові зображення для кнопок
        Bitmap _bmpGreen = null, _bmpGreenHover = null, _bmpBlue = null, _bmpBlueHover = null, _bmpDisabled = null;


        #region Context menu

        /// <summary>
        /// Builds the viewport panel, inserts it into the browser's grid layout, styles the
        /// buttons, and subscribes to grid events. The browser is passed by ref but is only read
        /// and stored. Calling this a second time would build a second panel and attach each grid
        /// handler again, so the handlers would run twice per event.
        /// </summary>
        public void InitController(ref RevitExtentionsAc.Common.Controls.ElementBrowser elementBrowser)
        {
            _elementBrowser = elementBrowser;
            _uiApp = _elementBrowser.uiApp;
            _document = _elementBrowser.uiApp.ActiveUIDocument.Document;

            // All controls are created before any are configured, so each container can be filled
            // with its children in any order below.
            this.tableLayoutPanelViewportsManagment = new System.Windows.Forms.TableLayoutPanel();
            this.tableLayoutPanelReplace = new System.Windows.Forms.TableLayoutPanel();
            this.tableLayoutPanelPlace = new System.Windows.Forms.TableLayoutPanel();
            this.groupBoxPlaceViewports = new System.Windows.Forms.GroupBox();
            this.groupBoxReplaceViewports = new System.Windows.Forms.GroupBox();
            this.buttonUsingAllViewports = new System.Windows.Forms.Button();
            this.buttonUsingSelectedViewports = new System.Windows.Forms.Button();
            this.buttonPlaceNewViewports = new System.Windows.Forms.Button();
            this.buttonPlaceOnExistingSheets = new System.Windows.Forms.Button();
            this.toolTipReplaceViewPorts = new System.Windows.Forms.ToolTip();
            this.toolTipPlaceViewPorts = new System.Windows.Forms.ToolTip();
            this.toolTipPlaceNewViewports = new System.Windows.Forms.ToolTip();
            // Layout is suspended on every container while its properties and children are set, so
            // the panels do not recompute their size after each assignment. The matching
            // ResumeLayout and PerformLayout calls come after all the settings.
            this.tableLayoutPanelViewportsManagment.SuspendLayout();
            this.tableLayoutPanelReplace.SuspendLayout();
            this.tableLayoutPanelPlace.SuspendLayout();
            this.groupBoxPlaceViewports.SuspendLayout();
            this.groupBoxReplaceViewports.SuspendLayout();
            // 
            // tableLayoutPanelViewportsManagment
            // 
            this.tableLayoutPanelViewportsManagment.AutoSize = true;
            this.tableLayoutPanelViewportsManagment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelViewportsManagment.ColumnCount = 1;
            this.tableLayoutPanelViewportsManagment.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            // The outer panel has one column and three rows. The Replace group sits in row 0 and
            // the Place group in row 1, so Replace is shown on top even though Place is added
            // first. The third row is sized by percent, so it takes any leftover height and the
            // two groups stay compact.
            this.tableLayoutPanelViewportsManagment.Controls.Add(this.groupBoxPlaceViewports, 0, 1);
            this.tableLayoutPanelViewportsManagment.Controls.Add(this.groupBoxReplaceViewports, 0, 0);
            this.tableLayoutPanelViewportsManagment.Dock = System.Windows.Forms.DockStyle.Fill;
            // With Dock set to Fill, the layout engine places the control itself, so these
            // Location values do not decide where it ends up.
            this.tableLayoutPanelViewportsManagment.Location = new System.Drawing.Point(138, 192);
            this.tableLayoutPanelViewportsManagment.Margin = new System.Windows.Forms.Padding(3, 0, 0, 3);
            this.tableLayoutPanelViewportsManagment.Name = "tableLayoutPanelViewportsManagment";
            this.tableLayoutPanelViewportsManagment.RowCount = 3;
            this.tableLayoutPanelViewportsManagment.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelViewportsManagment.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelViewportsManagment.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanelViewportsManagment.Size = new System.Drawing.Size(226, 175);
            this.tableLayoutPanelViewportsManagment.TabIndex = 0;
            // 
            // groupBoxPlaceViewports
            // 
            this.groupBoxPlaceViewports.AutoSize = true;
            this.groupBoxPlaceViewports.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxPlaceViewports.Controls.Add(this.tableLayoutPanelPlace);
            this.groupBoxPlaceViewports.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupBoxPlaceViewports.Location = new System.Drawing.Point(3, 95);
            // The top margin of 12 adds a gap between the Replace group above and this Place
            // group.
            this.groupBoxPlaceViewports.Margin = new System.Windows.Forms.Padding(3, 12, 3, 3);
            this.groupBoxPlaceViewports.Name = "groupBoxPlaceViewports";
            this.groupBoxPlaceViewports.Size = new System.Drawing.Size(220, 77);
            this.groupBoxPlaceViewports.TabIndex = 1;
            this.groupBoxPlaceViewports.TabStop = false;
            this.groupBoxPlaceViewports.Text = Localization.GetString("labelPlace");
            // 
            // tableLayoutPanelPlace
            // 
            this.tableLayoutPanelPlace.AutoSize = true;
            this.tableLayoutPanelPlace.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelPlace.ColumnCount = 1;
            this.tableLayoutPanelPlace.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            // In the Place panel, the existing-sheets button is in row 0 and the new-viewports
            // button is in row 1.
            this.tableLayoutPanelPlace.Controls.Add(this.buttonPlaceNewViewports, 0, 1);
            this.tableLayoutPanelPlace.Controls.Add(this.buttonPlaceOnExistingSheets, 0, 0);
            this.tableLayoutPanelPlace.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanelPlace.Location = new System.Drawing.Point(3, 16);
            this.tableLayoutPanelPlace.Name = "tableLayoutPanelPlace";
            this.tableLayoutPanelPlace.RowCount = 2;
            this.tableLayoutPanelPlace.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelPlace.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelPlace.Size = new System.Drawing.Size(214, 58);
            this.tableLayoutPanelPlace.TabIndex = 2;
            //
            // buttonPlaceNewViewports
            //
            this.buttonPlaceNewViewports.AutoSize = true;
            this.buttonPlaceNewViewports.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonPlaceNewViewports.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonPlaceNewViewports.Location = new System.Drawing.Point(3, 32);
            this.buttonPlaceNewViewports.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonPlaceNewViewports.Name = "buttonPlaceNewViewports";
            this.buttonPlaceNewViewports.Size = new System.Drawing.Size(208, 23);
            this.buttonPlaceNewViewports.TabIndex = 1;
            this.buttonPlaceNewViewports.Text = Localization.GetString("miPlaceNewViewPortsOnExistingSheets");
            this.buttonPlaceNewViewports.UseVisualStyleBackColor = true;
            // This button is wired to miProceedViewportsViews2Sheets_Click, the flow that opens
            // the new-sheet form. The button below goes to miProceedViewportsViews_Click, which
            // places views directly on sheets the user selects.
            this.buttonPlaceNewViewports.Click += new System.EventHandler(this.miProceedViewportsViews2Sheets_Click);
            //
            // buttonPlaceOnExistingSheets
            //
            this.buttonPlaceOnExistingSheets.AutoSize = true;
            this.buttonPlaceOnExistingSheets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonPlaceOnExistingSheets.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonPlaceOnExistingSheets.Location = new System.Drawing.Point(3, 3);
            this.buttonPlaceOnExistingSheets.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonPlaceOnExistingSheets.Name = "buttonPlaceOnExistingSheets";
            this.buttonPlaceOnExistingSheets.Size = new System.Drawing.Size(208, 23);
            this.buttonPlaceOnExistingSheets.TabIndex = 0;
            this.buttonPlaceOnExistingSheets.Text = Localization.GetString("miPlaceViewPortsOnExistingSheets");
            this.buttonPlaceOnExistingSheets.UseVisualStyleBackColor = true;
            this.buttonPlaceOnExistingSheets.Click += new System.EventHandler(this.miProceedViewportsViews_Click);
            // 
            // groupBoxReplaceViewports
            // 
            this.groupBoxReplaceViewports.AutoSize = true;
            this.groupBoxReplaceViewports.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxReplaceViewports.Controls.Add(this.tableLayoutPanelReplace);
            this.groupBoxReplaceViewports.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupBoxReplaceViewports.Location = new System.Drawing.Point(3, 3);
            this.groupBoxReplaceViewports.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.groupBoxReplaceViewports.Name = "groupBoxReplaceViewports";
            this.groupBoxReplaceViewports.Size = new System.Drawing.Size(220, 77);
            this.groupBoxReplaceViewports.TabIndex = 0;
            this.groupBoxReplaceViewports.TabStop = false;
            this.groupBoxReplaceViewports.Text = Localization.GetString("labelReplace");
            // 
            // tableLayoutPanelReplace
            // 
            this.tableLayoutPanelReplace.AutoSize = true;
            this.tableLayoutPanelReplace.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelReplace.ColumnCount = 1;
            this.tableLayoutPanelReplace.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            // In the Replace panel, the selected-viewports button is in row 0 and the
            // all-viewports button is in row 1. They call the BySelection and ByAllViews handlers.
            this.tableLayoutPanelReplace.Controls.Add(this.buttonUsingAllViewports, 0, 1);
            this.tableLayoutPanelReplace.Controls.Add(this.buttonUsingSelectedViewports, 0, 0);
            this.tableLayoutPanelReplace.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanelReplace.Location = new System.Drawing.Point(3, 16);
            this.tableLayoutPanelReplace.Name = "tableLayoutPanelReplace";
            this.tableLayoutPanelReplace.RowCount = 2;
            this.tableLayoutPanelReplace.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelReplace.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelReplace.Size = new System.Drawing.Size(214, 58);
            this.tableLayoutPanelReplace.TabIndex = 2;
            //
            // buttonUsingAllViewports
            //
            this.buttonUsingAllViewports.AutoSize = true;
            this.buttonUsingAllViewports.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUsingAllViewports.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonUsingAllViewports.Location = new System.Drawing.Point(3, 32);
            this.buttonUsingAllViewports.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUsingAllViewports.Name = "buttonUsingAllViewports";
            this.buttonUsingAllViewports.Size = new System.Drawing.Size(208, 23);
            this.buttonUsingAllViewports.TabIndex = 1;
            this.buttonUsingAllViewports.Text = Localization.GetString("miReplaceViewportsUsingAllViewports");
            this.buttonUsingAllViewports.UseVisualStyleBackColor = true;
            this.buttonUsingAllViewports.Click += new System.EventHandler(this.miProceedViewportsByAllViews_Click);
            //
            // buttonUsingSelectedViewports
            //
            this.buttonUsingSelectedViewports.AutoSize = true;
            this.buttonUsingSelectedViewports.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUsingSelectedViewports.Dock = System.Windows.Forms.DockStyle.Fill;
            this.buttonUsingSelectedViewports.Location = new System.Drawing.Point(3, 3);
            this.buttonUsingSelectedViewports.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUsingSelectedViewports.Name = "buttonUsingSelectedViewports";
            this.buttonUsingSelectedViewports.Size = new System.Drawing.Size(208, 23);
            this.buttonUsingSelectedViewports.TabIndex = 0;
            this.buttonUsingSelectedViewports.Text = Localization.GetString("miReplaceViewportsUsingSelectedViewports");
            this.buttonUsingSelectedViewports.UseVisualStyleBackColor = true;
            this.buttonUsingSelectedViewports.Click += new System.EventHandler(this.miProceedViewportsBySelection_Click);
            //
            // toolTipReplaceViewPorts
            //
            this.toolTipReplaceViewPorts.AutomaticDelay = 200;
            this.toolTipReplaceViewPorts.AutoPopDelay = 10000;
            this.toolTipReplaceViewPorts.InitialDelay = 200;
            this.toolTipReplaceViewPorts.ReshowDelay = 40;
            this.toolTipReplaceViewPorts.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            //
            // toolTipPlaceViewPorts
            //
            this.toolTipPlaceViewPorts.AutomaticDelay = 200;
            this.toolTipPlaceViewPorts.AutoPopDelay = 10000;
            this.toolTipPlaceViewPorts.InitialDelay = 200;
            this.toolTipPlaceViewPorts.ReshowDelay = 40;
            this.toolTipPlaceViewPorts.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            //
            // toolTipPlaceNewViewports
            //
            this.toolTipPlaceNewViewports.AutomaticDelay = 200;
            this.toolTipPlaceNewViewports.AutoPopDelay = 10000;
            this.toolTipPlaceNewViewports.InitialDelay = 200;
            this.toolTipPlaceNewViewports.ReshowDelay = 40;
            this.toolTipPlaceNewViewports.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            // Layout resumes without an immediate pass, and PerformLayout then forces one pass per
            // container, now that every child and property is in place.
            this.tableLayoutPanelViewportsManagment.ResumeLayout(false);
            this.tableLayoutPanelViewportsManagment.PerformLayout();
            this.groupBoxPlaceViewports.ResumeLayout(false);
            this.groupBoxPlaceViewports.PerformLayout();
            this.tableLayoutPanelPlace.ResumeLayout(false);
            this.tableLayoutPanelPlace.PerformLayout();
            this.groupBoxReplaceViewports.ResumeLayout(false);
            this.groupBoxReplaceViewports.PerformLayout();
            this.tableLayoutPanelReplace.ResumeLayout(false);
            this.tableLayoutPanelReplace.PerformLayout();
            // The finished panel goes into column 1, row 0 of the browser's grid layout. This must
            // happen before the button size is read below, because the bitmaps are sized from it.
            _elementBrowser.bidBrowser.tableLayoutPanelGrid.Controls.Add(this.tableLayoutPanelViewportsManagment, 1, 0);
            toolTipReplaceViewPorts.ToolTipTitle = Localization.GetString("miReplaceViewports");

            // Both Replace buttons share one tooltip object, so they show the same title and the
            // same description text.
            toolTipReplaceViewPorts.SetToolTip(this.buttonUsingAllViewports, Localization.GetString("toolTipDescriptionReplaceViewports"));
            toolTipReplaceViewPorts.SetToolTip(this.buttonUsingSelectedViewports, Localization.GetString("toolTipDescriptionReplaceViewports"));

            toolTipPlaceViewPorts.ToolTipTitle = Localization.GetString("miPlaceViewPortsOnExistingSheets");
            toolTipPlaceViewPorts.SetToolTip(this.buttonPlaceOnExistingSheets, Localization.GetString("toolTipDescriptionPlaceViewportsonExistingSheets"));

            toolTipPlaceNewViewports.ToolTipTitle = Localization.GetString("miPlaceNewViewPortsOnExistingSheets");
            toolTipPlaceNewViewports.SetToolTip(this.buttonPlaceNewViewports, Localization.GetString("toolTipDescriptionPlaceNewViewportsonExistingSheets"));

            // Apply flat styling and text color to buttons
            this.buttonUsingAllViewports.FlatStyle = FlatStyle.Flat;
            // Flat style lets the gradient BackgroundImage fill the button with no system chrome
            // drawn over it. White text is chosen to stand out on the green and blue fills.
            this.buttonUsingAllViewports.ForeColor = System.Drawing.Color.White;
            this.buttonUsingSelectedViewports.FlatStyle = FlatStyle.Flat;
            this.buttonUsingSelectedViewports.ForeColor = System.Drawing.Color.White;
            this.buttonPlaceOnExistingSheets.FlatStyle = FlatStyle.Flat;
            this.buttonPlaceOnExistingSheets.ForeColor = System.Drawing.Color.White;
            this.buttonPlaceNewViewports.FlatStyle = FlatStyle.Flat;
            this.buttonPlaceNewViewports.ForeColor = System.Drawing.Color.White;
            // Ініціалізація кешованих зображень для кнопок
            CreateBlueAndGreenBitmapsForButtons(this.buttonPlaceNewViewports.Width, this.buttonPlaceNewViewports.Height);

            // _bmpDisabled is the last bitmap created, and the catch in
            // CreateBlueAndGreenBitmapsForButtons sets all five to null. So a non-null value here
            // means every bitmap was built. If creation failed, the buttons keep plain flat
            // styling and no hover handlers are attached.
            if (_bmpDisabled != null)
            {

                if (_bmpGreen != null && _bmpGreenHover != null)
                {
                    // Both Place buttons share one green bitmap, and both Replace buttons below
                    // share one blue bitmap. All four were sized from the new-viewports button, so
                    // they fit the other buttons only while the sizes match.
                    this.buttonPlaceOnExistingSheets.BackgroundImage = _bmpGreen;
                    this.buttonPlaceNewViewports.BackgroundImage = _bmpGreen;
                    this.buttonPlaceOnExistingSheets.MouseHover += buttonPlaceOnExistingSheets_MouseHover;
                    this.buttonPlaceOnExistingSheets.MouseLeave += buttonPlaceOnExistingSheets_MouseLeave;
                    this.buttonPlaceNewViewports.MouseHover += buttonPlaceNewViewports_MouseHover;
                    this.buttonPlaceNewViewports.MouseLeave += buttonPlaceNewViewports_MouseLeave;
                }

                if (_bmpBlue != null && _bmpBlueHover != null)
                {
                    this.buttonUsingAllViewports.BackgroundImage = _bmpBlue;
                    this.buttonUsingSelectedViewports.BackgroundImage = _bmpBlue;
                    this.buttonUsingAllViewports.MouseHover += buttonUsingAllViewports_MouseHover;
                    this.buttonUsingAllViewports.MouseLeave += buttonUsingAllViewports_MouseLeave;
                    this.buttonUsingSelectedViewports.MouseHover += buttonUsingSelectedViewports_MouseHover;
                    this.buttonUsingSelectedViewports.MouseLeave += buttonUsingSelectedViewports_MouseLeave;
                }
            }
            // Hooks into the browser's own grid. Selection changes turn the four buttons on or
            // off, and the context menu is trimmed each time it opens.
            _elementBrowser.bidBrowser.GridContextMenu.Opening += GridContextMenu_Opening;
            _elementBrowser.bidBrowser.dataGridView.SelectionChanged += dataGridView_SelectionChanged;

            // Loads the view dictionary once at start-up with GetViewsAll(false). The handlers
            // below do not reuse it; each one asks a new ViewManager for current data.
            _viewManager = new SheetsSmartAc.Classes.ViewManager();
            _allViews = _viewManager.GetViewsAll(false);
        }

        /// <summary>
        /// The hover and leave handlers swap between the normal and lighter bitmaps. They skip
        /// disabled buttons, so a grey disabled image is not replaced by a coloured one. WinForms
        /// raises MouseHover only after the pointer rests on the button, so the highlight appears
        /// with a short delay, not on entry. Any exception is swallowed so a paint problem cannot
        /// break the UI.
        /// </summary>
        private void buttonPlaceOnExistingSheets_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonPlaceOnExistingSheets.Enabled)
                {
                    this.buttonPlaceOnExistingSheets.BackgroundImage = _bmpGreenHover;
                }
            }
            catch { }
        }
        private void buttonPlaceOnExistingSheets_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonPlaceOnExistingSheets.Enabled)
                {
                    this.buttonPlaceOnExistingSheets.BackgroundImage = _bmpGreen;
                }
            }
            catch { }
        }
        private void buttonPlaceNewViewports_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonPlaceNewViewports.Enabled)
                {
                    this.buttonPlaceNewViewports.BackgroundImage = _bmpGreenHover;
                }
            }
            catch { }
        }
        private void buttonPlaceNewViewports_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonPlaceNewViewports.Enabled)
                {
                    this.buttonPlaceNewViewports.BackgroundImage = _bmpGreen;
                }
            }
            catch { }
        }
        private void buttonUsingAllViewports_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonUsingAllViewports.Enabled)
                {
                    this.buttonUsingAllViewports.BackgroundImage = _bmpBlueHover;
                }
            }
            catch { }
        }
        private void buttonUsingAllViewports_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonUsingAllViewports.Enabled)
                {
                    this.buttonUsingAllViewports.BackgroundImage = _bmpBlue;
                }
            }
            catch { }
        }
        private void buttonUsingSelectedViewports_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonUsingSelectedViewports.Enabled)
                {
                    this.buttonUsingSelectedViewports.BackgroundImage = _bmpBlueHover;
                }
            }
            catch { }
        }
        private void buttonUsingSelectedViewports_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (this.buttonUsingSelectedViewports.Enabled)
                {
                    this.buttonUsingSelectedViewports.BackgroundImage = _bmpBlue;
                }
            }
            catch { }
        }
        /// <summary>
        /// Draws five same-sized bitmaps for the buttons: normal green, hover green, normal blue,
        /// hover blue, and disabled grey. Each is filled with a vertical two-colour gradient. If
        /// any allocation or drawing throws, all five fields are reset to null, so later code can
        /// test one field to know whether the whole set exists.
        /// </summary>
        private void CreateBlueAndGreenBitmapsForButtons(int width, int height)
        {
            try
            {
                // Нормальний стан - зелений градієнт
                _bmpGreen = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpGreen))
                {
                    Rectangle rect = new Rectangle(0, 0, _bmpGreen.Width, _bmpGreen.Height);
                    // With LinearGradientMode.Vertical, the first colour is at the top edge and
                    // the second at the bottom. This gives each button a brighter top fading to a
                    // darker bottom. The hover variants use the same layout with slightly brighter
                    // end colours.
                    using (LinearGradientBrush brush = new LinearGradientBrush(rect, Color.FromArgb(0, 180, 0), Color.FromArgb(0, 80, 0), LinearGradientMode.Vertical))

                        g.FillRectangle(brush, rect);
                }

                // Hover стан - світліший зелений градієнт
                _bmpGreenHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpGreenHover))
                {
                    Rectangle rect = new Rectangle(0, 0, _bmpGreenHover.Width, _bmpGreenHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(rect, Color.FromArgb(0, 200, 0), Color.FromArgb(0, 100, 0), LinearGradientMode.Vertical))

                        g.FillRectangle(brush, rect);
                }

                _bmpBlue = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpBlue))
                {
                    Rectangle rect = new Rectangle(0, 0, _bmpBlue.Width, _bmpBlue.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(rect, Color.FromArgb(40, 140, 240), Color.FromArgb(5, 40, 75), LinearGradientMode.Vertical))

                        g.FillRectangle(brush, rect);
                }

                // Hover стан - світліший синій градієнт
                _bmpBlueHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpBlueHover))
                {
                    Rectangle rect = new Rectangle(0, 0, _bmpBlueHover.Width, _bmpBlueHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(rect, Color.FromArgb(60, 160, 250), Color.FromArgb(25, 60, 95), LinearGradientMode.Vertical))

                        g.FillRectangle(brush, rect);
                }

                // Відключений стан - світло-сірий градієнт
                _bmpDisabled = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpDisabled))
                {
                    Rectangle rect = new Rectangle(0, 0, _bmpDisabled.Width, _bmpDisabled.Height);
                    // Both end colours are the same, so this brush produces a flat light grey
                    // fill, not a visible gradient.
                    using (LinearGradientBrush brush = new LinearGradientBrush(rect, Color.FromArgb(224, 224, 224), Color.FromArgb(224, 224, 224), LinearGradientMode.Vertical))

                        g.FillRectangle(brush, rect);
                }
            }
            catch
            {
                // Resetting every bitmap, including ones already created, keeps the all-or-nothing
                // rule that the _bmpDisabled checks elsewhere depend on.
                _bmpBlue = null;
                _bmpBlueHover = null;
                _bmpGreen = null;
                _bmpGreenHover = null;
                _bmpDisabled = null;
            }
        }
        /// <summary>
        /// Turns the four buttons on first, then back off if the browser reports no selected
        /// elements. A null list and an empty list are both treated as no selection. Every workflow
        /// here reads the current selection, so none of them can be started with nothing selected.
        /// </summary>
        protected virtual void dataGridView_SelectionChanged(object sender, EventArgs e)
        {
            EnableViewportsManagmentButtons(true);

            List<ElementExtentions.ElementInfoCS> selectedElementInfoCSList = _elementBrowser.GetSelectedElementInfoCSList();
            if (selectedElementInfoCSList == null || selectedElementInfoCSList.Count <= 0)
            {
                EnableViewportsManagmentButtons(false);
            }
        }
        /// <summary>
        /// Sets Enabled on all four buttons together. When the bitmaps exist, it also swaps their
        /// background and text colour: green or blue with white text when enabled, the shared grey
        /// bitmap with light grey text when disabled. Without bitmaps, only Enabled changes.
        /// </summary>
        private void EnableViewportsManagmentButtons(bool enable)
        {
            this.buttonPlaceNewViewports.Enabled = enable;
            this.buttonPlaceOnExistingSheets.Enabled = enable;
            this.buttonUsingAllViewports.Enabled = enable;
            this.buttonUsingSelectedViewports.Enabled = enable;
            if (_bmpDisabled != null)
            {
                if (enable)
                {
                    this.buttonPlaceNewViewports.BackgroundImage = _bmpGreen;
                    this.buttonPlaceNewViewports.ForeColor = System.Drawing.Color.White;
                    this.buttonPlaceOnExistingSheets.BackgroundImage = _bmpGreen;
                    this.buttonPlaceOnExistingSheets.ForeColor = System.Drawing.Color.White;
                    this.buttonUsingAllViewports.BackgroundImage = _bmpBlue;
                    this.buttonUsingAllViewports.ForeColor = System.Drawing.Color.White;
                    this.buttonUsingSelectedViewports.BackgroundImage = _bmpBlue;
                    this.buttonUsingSelectedViewports.ForeColor = System.Drawing.Color.White;
                }
                else
                {
                    this.buttonPlaceNewViewports.BackgroundImage = this._bmpDisabled;
                    this.buttonPlaceNewViewports.ForeColor = System.Drawing.Color.LightGray;
                    this.buttonPlaceOnExistingSheets.BackgroundImage = _bmpDisabled;
                    this.buttonPlaceOnExistingSheets.ForeColor = System.Drawing.Color.LightGray;
                    this.buttonUsingAllViewports.BackgroundImage = _bmpDisabled;
                    this.buttonUsingAllViewports.ForeColor = System.Drawing.Color.LightGray;
                    this.buttonUsingSelectedViewports.BackgroundImage = _bmpDisabled;
                    this.buttonUsingSelectedViewports.ForeColor = System.Drawing.Color.LightGray;
                }
            }
        }
        /// <summary>
        /// Runs each time the grid's context menu opens. It hides the item named
        /// menuItemRefreshView if that menu has one. Missing items and a sender that is not a
        /// ContextMenuStrip are skipped without error.
        /// </summary>
        protected virtual void GridContextMenu_Opening(object sender, CancelEventArgs e)
        {
            List<ElementExtentions.ElementInfoCS> selectedElementInfoCSList = _elementBrowser.GetSelectedElementInfoCSList();

            try
            {
                ContextMenuStrip contextMenuStrip = sender as ContextMenuStrip;
                if (contextMenuStrip != null)
                {
                    ToolStripItem toolStripItem = contextMenuStrip.Items["menuItemRefreshView"];
                    if (toolStripItem != null)
                        toolStripItem.Visible = false;
                }
            }
            catch { }
        }
        /// <summary>
        /// Clears the Revit selection in the active UI document. The handlers call this just before
        /// closing the host form after a commit.
        /// </summary>
        private void RefreshSelection()
        {
            RevitUtilitiesAc.SelectionUtils.ClearSelection(_uiApp.ActiveUIDocument);
        }
        #endregion

        #region Common

        /// <summary>
        /// Shows a settings dialog with three on/off options: scale, crop, and origin-to-origin
        /// placement. It copies the results into the caller's config only when the user confirms.
        /// On any other result the config is left as it was. The dialog result is returned so the
        /// caller can decide whether to continue.
        /// </summary>
        public static System.Windows.Forms.DialogResult GetRuleParametersViewportsSheets(
       ref SheetsSmartAc.Classes.SheetGeneratorInfo config)
        {
            RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet ruleParameterSet = null;
            // The local is set to null just above, so this branch always runs and the
            // three-parameter set is built fresh on each call. Earlier choices are not loaded
            // here.
            if (ruleParameterSet == null)
            {
                ruleParameterSet = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet();
                ruleParameterSet.SerializationName = SheetsSmartAc.GlobalConstantsSS.RuleParameterSetName_ViewportsSheets;
                ruleParameterSet.CaptionWidth = 150;
                ruleParameterSet.RuleParameters = new List<RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter>();


                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter parameterName = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter();
                parameterName.Name = SheetsSmartAc.GlobalConstantsSS.RuleParameterName_Scale;
                parameterName.Caption = Localization.GetString("_Scale");
                // Convert.ToString(false) gives "False", so each option starts unchecked.
                // SetDataType marks it as a bool so the form can show it as a checkbox and
                // GetValueBoolean can read it back.
                parameterName.ValueString = Convert.ToString(false);
                parameterName.SetDataType(typeof(bool));
                ruleParameterSet.RuleParameters.Add(parameterName);

                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter parameterCode = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter();
                parameterCode.Name = SheetsSmartAc.GlobalConstantsSS.RuleParameterName_Crop;
                parameterCode.Caption = Localization.GetString("_Crop");
                parameterCode.ValueString = Convert.ToString(false);
                parameterCode.SetDataType(typeof(bool));
                ruleParameterSet.RuleParameters.Add(parameterCode);

                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter parameterMethod = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter();
                parameterMethod.Name = SheetsSmartAc.GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin;
                parameterMethod.Caption = Localization.GetString("CreateSheetsSettings_rbOriginToOrigin");
                parameterMethod.ValueString = Convert.ToString(false);
                parameterMethod.SetDataType(typeof(bool));
                ruleParameterSet.RuleParameters.Add(parameterMethod);
            }

            string caption = Localization.GetString("CreateSheetsSettings");
            RevitExtentionsAc.Common.Forms.FormRuleParameters formRule = new RevitExtentionsAc.Common.Forms.FormRuleParameters(ruleParameterSet, caption, false, null, null);
            formRule.ShowDialog();
            if (formRule.DialogResult == DialogResult.OK)
            {
                // The two placement modes are kept mutually exclusive. For example, ticking
                // origin-to-origin gives OriginToOrigin true and CenterToCenter false, while
                // leaving it unticked gives the reverse. DeleteViewport is always cleared in this
                // flow.
                config.OriginToOrigin = formRule.ParameterSet.GetValueBoolean(SheetsSmartAc.GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin);
                config.CenterToCenter = !config.OriginToOrigin;
                config.Crop = formRule.ParameterSet.GetValueBoolean(SheetsSmartAc.GlobalConstantsSS.RuleParameterName_Crop);
                config.Scale = formRule.ParameterSet.GetValueBoolean(SheetsSmartAc.GlobalConstantsSS.RuleParameterName_Scale);
                config.DeleteViewport = false;
            }
            return formRule.DialogResult;
        }

        /// <summary>
        /// Adds a localized view-type column to the grid's data and to the parameter list, each
        /// only if missing. It then fills, for each row, the view type, the view name, and the
        /// sheet name and number, resolved from the element stored in the row. Cells that already
        /// hold a value are left unchanged. A row that fails for any reason is skipped silently and
        /// the loop continues.
        /// </summary>
        public void PrepareBidBrowserData(DataTable dataTable, ref Dictionary<string, ElementExtentions.ParameterInfo> allParameters)
        {
            string _ViewTypePN = Localization.GetString("_ViewType");
            // The localized string is both the column name and the parameter key. The
            // language-neutral "_ViewType" is stored in the ParameterInfo, so other code can find
            // this column regardless of the UI language.
            if (!allParameters.ContainsKey(_ViewTypePN))
                allParameters.Add(_ViewTypePN, new ElementExtentions.ParameterInfo(_ViewTypePN, StorageType.String, "_ViewType"));

            if (!dataTable.Columns.Contains(_ViewTypePN))
                dataTable.Columns.Add(_ViewTypePN);

            foreach (DataRow dr in dataTable.Rows)
                try
                {
                    // Each row carries its ElementInfoCS object in a hidden column. If that cell
                    // holds some other type, the cast gives null and the next line throws. The
                    // catch below then skips that row.
                    ElementExtentions.ElementInfoCS ei = dr[GalvoLio.Revit.SmartSheets.GlobalConstantsSS.ColumnName_AGAElementHid] as ElementExtentions.ElementInfoCS;
                    Autodesk.Revit.DB.View view = SheetsSmartAc.Classes.ViewManager.GetView1(ei.Element);
                    if (view != null)
                    {
                        // The view type is written only into empty cells, so a value the table
                        // already had is never overwritten.
                        if (dr[_ViewTypePN] is DBNull)
                        {
                            string viewType = RevitUtilitiesAc.ParameterUtilsAc.GetParameterValue(view, BuiltInParameter.VIEW_TYPE_SCHEDULES).ToString();
                            dr[_ViewTypePN] = viewType;
                        }

                        // A foreach iteration variable is read-only and cannot be passed by ref,
                        // so the row is copied into a local before it is passed to
                        // SetDataRowValue.
                        DataRow dr1 = dr;
                        // The column names come from Revit's localized labels for the viewport
                        // built-in parameters. They match only if the table already has columns
                        // with exactly those names. SetDataRowValue ignores the error a missing
                        // column raises.
                        string _SheetNamePN = LabelUtils.GetLabelFor(BuiltInParameter.VIEWPORT_SHEET_NAME);
                        string _SheetIdPN = LabelUtils.GetLabelFor(BuiltInParameter.VIEWPORT_SHEET_NUMBER);
                        string _ViewNamePN = LabelUtils.GetLabelFor(BuiltInParameter.VIEWPORT_VIEW_NAME);
                        SetDataRowValue(ref dr1, view.Name, _ViewNamePN);

                        // Sheet columns are filled only when the element resolves to a sheet. A
                        // view that is not placed on any sheet keeps those cells empty.
                        ViewSheet viewSheet = SheetsSmartAc.Classes.SheetManager.GetSheet1(ei.Element);
                        if (viewSheet != null)
                        {
                            SetDataRowValue(ref dr1, viewSheet.Name, _SheetNamePN);
                            SetDataRowValue(ref dr1, viewSheet.SheetNumber, _SheetIdPN);
                        }
                    }
                }
                catch (Exception)
                { }
            // Forces a full garbage collection after the pass over every row. This happens on each
            // call, even when the table is empty.
            GC.Collect();

        }
        /// <summary>
        /// Writes the value only when the cell is DBNull. Any exception, such as the one DataRow
        /// raises for an unknown column name, is swallowed, so a missing column simply leaves that
        /// value unset.
        /// </summary>
        private static void SetDataRowValue(ref DataRow dr, string value, string parameterName)
        {
            try
            {
                if (dr[parameterName] is DBNull)
                    dr[parameterName] = value;
            }
            catch (Exception)
            { }
        }

        #endregion

        #region Viewports management

        /// <summary>
        /// Flow for placing the selected viewports' views on new sheets. It asks for rule
        /// parameters, then for views, then shows the new-sheet form. All model changes happen
        /// inside one SubTransaction that is committed only if every dialog ends with OK.
        /// Cancelling at any step leaves dialogResult not OK, which leads to the rollback.
        /// </summary>
        private void miProceedViewportsViews2Sheets_Click(object sender, EventArgs e)
        {
            DialogResult dialogResult = DialogResult.Cancel;

            // Declared outside the try so the catch can roll it back. Revit allows a
            // SubTransaction to start only while a Transaction is open in the document, so this
            // handler depends on its host having one open.
            SubTransaction st = null;
            try
            {
                // The logger and SheetManager's static Silent and Logging flags are set before any
                // dialog opens. Any SheetManager work triggered from the dialogs in this flow then
                // logs silently into the table instead of showing messages.
                RevitExtentionsAc.Common.LoggerByDataTable.Init(false, false, false);
                SheetsSmartAc.Classes.SheetManager.Silent = true;
                SheetsSmartAc.Classes.SheetManager.Logging = true;

                st = new SubTransaction(_document);
                st.Start();

                SheetsSmartAc.Classes.SheetGeneratorInfo sheetGeneratorInfo = new SheetsSmartAc.Classes.SheetGeneratorInfo();
                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet userSelectedRuleParametersSet = null;

                // Passing null means no preset parameter set is supplied. The chosen rules are
                // written into sheetGeneratorInfo, and the returned set is not used further in
                // this handler.
                dialogResult = SheetsSmartAc.Classes.UtilitiesSS.GetRuleParameters(ref sheetGeneratorInfo, out userSelectedRuleParametersSet, null);

                if (dialogResult == DialogResult.OK)
                {
                    List<ElementExtentions.ElementInfoCS> selectedElementInfoCSList = _elementBrowser.GetSelectedElementInfoCSList();

                    // -1 is passed here as the count, whereas the by-selection handler passes the
                    // number of selected elements. The selected elements are given so the view
                    // picker can use them.
                    dialogResult = SheetsSmartAc.Classes.UtilitiesSS.SelectViews(ref sheetGeneratorInfo,
                        -1, selectedElementInfoCSList, true);

                    if (dialogResult == DialogResult.OK)
                    {
                        // Two fresh dictionaries are taken: one from GetViewsAll(true) and one
                        // from GetViews(true). The new-sheet form receives both.
                        SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> dct = new SheetsSmartAc.Classes.ViewManager().GetViewsAll(true);
                        SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> dctNonTemplate = new SheetsSmartAc.Classes.ViewManager().GetViews(true);

                        // The selection is read again to build the template list. If the selection
                        // changed during the dialogs, this list reflects the new one, not the list
                        // passed to SelectViews.
                        sheetGeneratorInfo.TemplateViewports = new List<Autodesk.Revit.DB.Element>();
                        foreach (ElementExtentions.ElementInfoCS ei in _elementBrowser.GetSelectedElementInfoCSList())
                            sheetGeneratorInfo.TemplateViewports.Add(ei.Element);

                        dialogResult = new SheetsSmartAc.Forms.ViewSheetForm_New(sheetGeneratorInfo, dctNonTemplate, dct).ShowDialog();
                    }
                }
                // This single check covers every exit. A cancel at the rules step, the view step
                // or the form leaves a non-OK result and goes to the rollback branch.
                if (dialogResult == DialogResult.OK)
                {
                    RevitExtentionsAc.Common.LoggerByDataTable.Show(true);
                    RevitExtentionsAc.Common.LoggerByDataTable.Dispose();
                    SheetsSmartAc.Classes.SheetManager.Silent = false;
                    SheetsSmartAc.Classes.SheetManager.Logging = false;

                    // The logger is shown and disposed and the flags are cleared before the
                    // commit. After committing, the document is regenerated so that geometry is
                    // current before the host form closes.
                    st.Commit();
                    _document.Regenerate();
                    // Only a FormModifyElementsGroupingByParameters host is closed, with the
                    // Viewports exit code so the caller knows why it ended. Any other host form
                    // stays open.
                    RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters formModifyElementsGroupingByParameters = _elementBrowser.FindForm() as RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters;
                    if (formModifyElementsGroupingByParameters != null)
                    {
                        formModifyElementsGroupingByParameters.ExitCode = GalvoLio.Global.FormExitCodes.Viewports;
                        RefreshSelection();
                        formModifyElementsGroupingByParameters.Close();
                    }
                }
                else
                {
                    st.RollBack();
                }
            }
            catch (Exception ex)
            {
                // The static flags are cleared so later SheetManager calls are not left silent.
                // Rollback happens only while the SubTransaction is still started. If the
                // exception came after Commit, there is nothing left to undo. The message text is
                // then shown to the user.
                SheetsSmartAc.Classes.SheetManager.Silent = false;
                SheetsSmartAc.Classes.SheetManager.Logging = false;
                if (st.GetStatus() == TransactionStatus.Started)
                    st.RollBack();
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// Replaces viewports using the selected elements as both the templates and the source of
        /// candidate views. The flow is: pick views, confirm the delete-viewport rule, map views in
        /// FormViewMapping, then place them with SheetManager. It is committed only if every step
        /// returns OK.
        /// </summary>
        private void miProceedViewportsBySelection_Click(object sender, EventArgs e)
        {
            SheetsSmartAc.Classes.SheetGeneratorInfo sheetGeneratorInfo = new SheetsSmartAc.Classes.SheetGeneratorInfo();
            DialogResult dialogResult = DialogResult.Cancel;
            SubTransaction st = null;

            try
            {
                st = new SubTransaction(_document);
                st.Start();

                List<ElementExtentions.ElementInfoCS> elementInfoCSList = _elementBrowser.GetSelectedElementInfoCSList();

                // The selection count is passed as the number of views to pick. An empty selection
                // gives 0, but the buttons are disabled in that case.
                dialogResult = SheetsSmartAc.Classes.UtilitiesSS.SelectViews(ref sheetGeneratorInfo,
                    elementInfoCSList.Count, elementInfoCSList, true);

                if (dialogResult == DialogResult.OK)
                {
                    // Loads the saved delete-viewport setting. If nothing is saved, it builds a
                    // one-parameter set defaulting to false, so the user sees the option unchecked
                    // the first time.
                    RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet userSelectedRuleParametersSet = RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet.Init(SheetsSmartAc.GlobalConstantsSS.RuleParameterSetName_DeleteViewport);
                    if (userSelectedRuleParametersSet == null)
                    {
                        userSelectedRuleParametersSet = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet();
                        userSelectedRuleParametersSet.RuleParameters = new List<RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter>();

                        RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter parameterTo = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter();
                        parameterTo.Name = SheetsSmartAc.GlobalConstantsSS.RuleParameterName_DeleteViewport;
                        parameterTo.Caption = Localization.GetString("_DeleteViewport");
                        parameterTo.ValueString = Convert.ToString(false);
                        parameterTo.SetDataType(typeof(bool));
                        userSelectedRuleParametersSet.RuleParameters.Add(parameterTo);

                    }
                    RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet ruleParameterSet = null;

                    // The set built above is passed as the preset. The edited set comes back
                    // through ruleParameterSet, which is the one saved and read below.
                    dialogResult = SheetsSmartAc.Classes.UtilitiesSS.GetRuleParameters(ref sheetGeneratorInfo, out ruleParameterSet, userSelectedRuleParametersSet);
                    if (dialogResult == DialogResult.OK)
                    {
                        // Only the delete-viewport parameter is saved under its set name, so the
                        // user's choice is offered again next time. Other rule values are not
                        // saved by this call.
                        RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet.Serialize(
                            SheetsSmartAc.GlobalConstantsSS.RuleParameterSetName_DeleteViewport, ruleParameterSet,
                            new string[] { SheetsSmartAc.GlobalConstantsSS.RuleParameterName_DeleteViewport });

                        sheetGeneratorInfo.DeleteViewport = ruleParameterSet.GetValueBoolean(SheetsSmartAc.GlobalConstantsSS.RuleParameterName_DeleteViewport);

                        SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> viewInfoDictionary = new SheetsSmartAc.Classes.ViewManager().GetViewsAll(true);
                        SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> viewsNonTemplateDctionary = new SheetsSmartAc.Classes.ViewManager().GetViews(true);

                        // Each selected element is added as a template. Its related view is added
                        // to the candidate list only when one resolves. For example, with three
                        // selected viewports where one view cannot be found, TemplateViewports
                        // holds 3 entries and the candidate list holds 2.
                        List<SheetsSmartAc.Classes.ViewInfo> possibleRelatedViewInfoList = new List<SheetsSmartAc.Classes.ViewInfo>();
                        sheetGeneratorInfo.TemplateViewports = new List<Autodesk.Revit.DB.Element>();
                        foreach (ElementExtentions.ElementInfoCS ei in elementInfoCSList)
                        {
                            sheetGeneratorInfo.TemplateViewports.Add(ei.Element);

                            SheetsSmartAc.Classes.ViewInfo viewInfoRelated = SheetsSmartAc.Classes.ViewManager.GetInfo(
                                SheetsSmartAc.Classes.ViewManager.GetView(ei.Element, viewInfoDictionary, true));
                            if (viewInfoRelated != null)
                                possibleRelatedViewInfoList.Add(viewInfoRelated);
                        }
                        // The third argument is true in this call. The resulting ViewMap is what
                        // tells PlaceViews which view goes where.
                        SheetsSmartAc.Forms.FormViewMapping formViewMapping =
                            new SheetsSmartAc.Forms.FormViewMapping(possibleRelatedViewInfoList, sheetGeneratorInfo, true);
                        dialogResult = formViewMapping.ShowDialog();

                        if (dialogResult == DialogResult.OK)
                        {
                            sheetGeneratorInfo.ViewMap = formViewMapping.ViewMap;

                            RevitExtentionsAc.Common.LoggerByDataTable.Init(false, false, false);
                            SheetsSmartAc.Classes.SheetManager.Silent = true;
                            SheetsSmartAc.Classes.SheetManager.Logging = true;

                            // Placement uses the GetViews(true) dictionary. The logger and static
                            // flags bracket only this call in this handler: they are set just
                            // before it and cleared right after.
                            SheetsSmartAc.Classes.SheetManager.PlaceViews(ref sheetGeneratorInfo, viewsNonTemplateDctionary, true, true);

                            RevitExtentionsAc.Common.LoggerByDataTable.Show(true);
                            RevitExtentionsAc.Common.LoggerByDataTable.Dispose();
                            SheetsSmartAc.Classes.SheetManager.Silent = false;
                            SheetsSmartAc.Classes.SheetManager.Logging = false;
                        }
                    }
                }
                // A single OK check decides between commit and rollback for every path above.
                // Cancelling the view picker, the rule dialog or the mapping form all lead to
                // rollback.
                if (dialogResult == DialogResult.OK)
                {
                    st.Commit();
                    _document.Regenerate();
                    RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters formModifyElementsGroupingByParameters = _elementBrowser.FindForm() as RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters;
                    if (formModifyElementsGroupingByParameters != null)
                    {
                        formModifyElementsGroupingByParameters.ExitCode = GalvoLio.Global.FormExitCodes.Viewports;
                        RefreshSelection();
                        formModifyElementsGroupingByParameters.Close();
                    }
                }
                else
                {
                    st.RollBack();
                }

            }
            catch (Exception ex)
            {
                SheetsSmartAc.Classes.SheetManager.Silent = false;
                SheetsSmartAc.Classes.SheetManager.Logging = false;
                if (st.GetStatus() == TransactionStatus.Started)
                    st.RollBack();
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }
        }
        /// <summary>
        /// Replaces viewports choosing from every view in the GetViews(true) dictionary, not only
        /// those related to the selection. Its steps are the delete-viewport rule, candidate
        /// collection, FormViewAllMapping, and then PlaceViews inside a SubTransaction.
        /// </summary>
        private void miProceedViewportsByAllViews_Click(object sender, EventArgs e)
        {
            DialogResult dialogResult = DialogResult.Cancel;
            SubTransaction st = null;

            try
            {
                st = new SubTransaction(_document);
                st.Start();

                List<ElementExtentions.ElementInfoCS> elementInfoCSList = _elementBrowser.GetSelectedElementInfoCSList();
                SheetsSmartAc.Classes.SheetGeneratorInfo sheetGeneratorInfo = new SheetsSmartAc.Classes.SheetGeneratorInfo();

                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet parameterSet = null;

                // The same saved delete-viewport setting is shared with the by-selection handler.
                // A choice saved in one flow is the default in the other.
                parameterSet = RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet.Init(SheetsSmartAc.GlobalConstantsSS.RuleParameterSetName_DeleteViewport);
                if (parameterSet == null)
                {
                    parameterSet = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet();
                    parameterSet.RuleParameters = new List<RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter>();

                    RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter parameterTo = new RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameter();
                    parameterTo.Name = SheetsSmartAc.GlobalConstantsSS.RuleParameterName_DeleteViewport;
                    parameterTo.Caption = Localization.GetString("_DeleteViewport");
                    parameterTo.ValueString = Convert.ToString(false);
                    parameterTo.SetDataType(typeof(bool));
                    parameterSet.RuleParameters.Add(parameterTo);

                }

                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet parameterSetUser = null;

                dialogResult = SheetsSmartAc.Classes.UtilitiesSS.GetRuleParameters(ref sheetGeneratorInfo, out parameterSetUser, parameterSet);
                if (dialogResult == DialogResult.OK)
                {
                    RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet.Serialize(
                        SheetsSmartAc.GlobalConstantsSS.RuleParameterSetName_DeleteViewport, parameterSetUser,
                        new string[] { SheetsSmartAc.GlobalConstantsSS.RuleParameterName_DeleteViewport });

                    sheetGeneratorInfo.DeleteViewport = parameterSetUser.GetValueBoolean(SheetsSmartAc.GlobalConstantsSS.RuleParameterName_DeleteViewport);
                    // One dictionary serves three purposes here: resolving related views, listing
                    // every view for the mapping form, and placing views.
                    SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> viewInfoDictionary = new SheetsSmartAc.Classes.ViewManager().GetViews(true);

                    List<SheetsSmartAc.Classes.ViewInfo> possibleRelatedViewInfoList = new List<SheetsSmartAc.Classes.ViewInfo>();
                    sheetGeneratorInfo.TemplateViewports = new List<Autodesk.Revit.DB.Element>();
                    foreach (ElementExtentions.ElementInfoCS ei in elementInfoCSList)
                    {
                        sheetGeneratorInfo.TemplateViewports.Add(ei.Element);

                        SheetsSmartAc.Classes.ViewInfo viewInfoRelated = SheetsSmartAc.Classes.ViewManager.GetInfo(
                                SheetsSmartAc.Classes.ViewManager.GetView(ei.Element, viewInfoDictionary, true));
                        if (viewInfoRelated != null)
                            possibleRelatedViewInfoList.Add(viewInfoRelated);
                    }

                    // Every value in the dictionary is copied into Views. SortedDictionary
                    // enumerates in key order, so the form receives the views sorted by key.
                    sheetGeneratorInfo.Views = new List<SheetsSmartAc.Classes.ViewInfo>();
                    foreach (KeyValuePair<string, SheetsSmartAc.Classes.ViewInfo> kvp in viewInfoDictionary)
                    {
                        sheetGeneratorInfo.Views.Add(kvp.Value);
                    }

                    // The form gets both the candidates related to the selection and the full view
                    // list in sheetGeneratorInfo. The user can therefore map a template to any
                    // view.
                    SheetsSmartAc.Forms.FormViewAllMapping formViewMapping =
                                    new SheetsSmartAc.Forms.FormViewAllMapping(possibleRelatedViewInfoList, sheetGeneratorInfo);
                    dialogResult = formViewMapping.ShowDialog();

                    if (dialogResult == DialogResult.OK)
                    {
                        sheetGeneratorInfo.ViewMap = formViewMapping.ViewMap;

                        RevitExtentionsAc.Common.LoggerByDataTable.Init(false, false, false);
                        SheetsSmartAc.Classes.SheetManager.Silent = true;
                        SheetsSmartAc.Classes.SheetManager.Logging = true;

                        // The logger is opened and the static flags set just before placement,
                        // then everything is shown, disposed and reset right after. So any logging
                        // in this flow covers PlaceViews only.
                        SheetsSmartAc.Classes.SheetManager.PlaceViews(ref sheetGeneratorInfo, viewInfoDictionary, true, true);

                        RevitExtentionsAc.Common.LoggerByDataTable.Show(true);
                        RevitExtentionsAc.Common.LoggerByDataTable.Dispose();
                        SheetsSmartAc.Classes.SheetManager.Silent = false;
                        SheetsSmartAc.Classes.SheetManager.Logging = false;
                    }
                }

                if (dialogResult == DialogResult.OK)
                {
                    st.Commit();
                    _document.Regenerate();
                    RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters formModifyElementsGroupingByParameters = _elementBrowser.FindForm() as RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters;
                    if (formModifyElementsGroupingByParameters != null)
                    {
                        formModifyElementsGroupingByParameters.ExitCode = GalvoLio.Global.FormExitCodes.Viewports;
                        RefreshSelection();
                        formModifyElementsGroupingByParameters.Close();
                    }
                }
                else
                {
                    st.RollBack();
                }
            }
            catch (Exception ex)
            {
                SheetsSmartAc.Classes.SheetManager.Silent = false;
                SheetsSmartAc.Classes.SheetManager.Logging = false;
                if (st.GetStatus() == TransactionStatus.Started)
                    st.RollBack();
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }
        }
        /// <summary>
        /// Places the selected viewports' views onto sheets the user picks, with no mapping dialog.
        /// The map is computed from the chosen sheets and the related views. The SubTransaction is
        /// committed when the rule dialog and sheet picker both return OK.
        /// </summary>
        private void miProceedViewportsViews_Click(object sender, EventArgs e)
        {
            DialogResult dialogResult = DialogResult.Cancel;

            SubTransaction st = null;
            try
            {
                st = new SubTransaction(_document);
                st.Start();

                SheetsSmartAc.Classes.SheetGeneratorInfo sheetGeneratorInfo = new SheetsSmartAc.Classes.SheetGeneratorInfo();
                RevitExtentionsAc.Common.Serializations.RuleParameters.RuleParameterSet userSelectedRuleParametersSet = null;

                dialogResult = SheetsSmartAc.Classes.UtilitiesSS.GetRuleParameters(ref sheetGeneratorInfo, out userSelectedRuleParametersSet, null);
                if (dialogResult == DialogResult.OK)
                {
                    // SelectSheet fills sheetGeneratorInfo.Sheets, which GetViewsMap below reads.
                    // Cancelling here skips all placement and leads to rollback.
                    dialogResult = SheetsSmartAc.Classes.UtilitiesSS.SelectSheet(ref sheetGeneratorInfo);
                    if (dialogResult == DialogResult.OK)
                    {
                        SheetsSmartAc.Classes.ViewManager viewManager = new SheetsSmartAc.Classes.ViewManager();

                        SortedDictionary<string, SheetsSmartAc.Classes.ViewInfo> viewInfoDictionary = viewManager.GetViews(true);
                        List<SheetsSmartAc.Classes.ViewInfo> possibleRelatedViewInfoList = new List<SheetsSmartAc.Classes.ViewInfo>();
                        sheetGeneratorInfo.TemplateViewports = new List<Autodesk.Revit.DB.Element>();
                        // The selection is read once more at this point. Any element whose view
                        // cannot be resolved is still kept as a template but adds no candidate
                        // view.
                        foreach (ElementExtentions.ElementInfoCS ei in _elementBrowser.GetSelectedElementInfoCSList())
                        {
                            sheetGeneratorInfo.TemplateViewports.Add(ei.Element);


                            SheetsSmartAc.Classes.ViewInfo viewInfoRelated = SheetsSmartAc.Classes.ViewManager.GetInfo(
                                SheetsSmartAc.Classes.ViewManager.GetView(
                                    ei.Element, viewInfoDictionary, true));
                            if (viewInfoRelated != null)
                                possibleRelatedViewInfoList.Add(viewInfoRelated);
                        }

                        // SheetManager builds the map automatically from the chosen sheets and
                        // candidates. Nothing comes back from the user here, so dialogResult keeps
                        // the OK from SelectSheet and the work is committed.
                        sheetGeneratorInfo.ViewMap = SheetsSmartAc.Classes.SheetManager.GetViewsMap(
                                        sheetGeneratorInfo.Sheets, possibleRelatedViewInfoList);

                        RevitExtentionsAc.Common.LoggerByDataTable.Init(false, false, false);
                        SheetsSmartAc.Classes.SheetManager.Silent = true;
                        SheetsSmartAc.Classes.SheetManager.Logging = true;

                        SheetsSmartAc.Classes.SheetManager.PlaceViews(ref sheetGeneratorInfo, viewInfoDictionary, true, true);

                        RevitExtentionsAc.Common.LoggerByDataTable.Show(true);
                        RevitExtentionsAc.Common.LoggerByDataTable.Dispose();
                        SheetsSmartAc.Classes.SheetManager.Silent = false;
                        SheetsSmartAc.Classes.SheetManager.Logging = false;
                    }
                }
                // Same ending as the other handlers: commit, regenerate, clear the Revit selection
                // and close a grouping host form with the Viewports exit code. Any non-OK result
                // leads to rollback.
                if (dialogResult == DialogResult.OK)
                {
                    st.Commit();
                    _document.Regenerate();
                    RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters formModifyElementsGroupingByParameters = _elementBrowser.FindForm() as RevitExtentionsAc.Common.Controls.FormModifyElementsGroupingByParameters;
                    if (formModifyElementsGroupingByParameters != null)
                    {
                        formModifyElementsGroupingByParameters.ExitCode = GalvoLio.Global.FormExitCodes.Viewports;
                        RefreshSelection();
                        formModifyElementsGroupingByParameters.Close();
                    }
                }
                else
                {
                    st.RollBack();
                }
            }
            catch (Exception ex)
            {
                SheetsSmartAc.Classes.SheetManager.Silent = false;
                SheetsSmartAc.Classes.SheetManager.Logging = false;
                // The status check avoids rolling back a SubTransaction that was already committed
                // or never started.
                if (st.GetStatus() == TransactionStatus.Started)
                    st.RollBack();
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }


        }

        #endregion
    }
}
