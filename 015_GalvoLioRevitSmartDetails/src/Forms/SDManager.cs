/*
 * A WinForms user control that sits beside an element browser grid and turns the current grid
 * selection into enabled or disabled action buttons, a configuration picker and a color legend.
 * The constructor wires everything in a fixed order: designer controls first, then gradient
 * bitmaps sized from an existing button, then button styling, handler hookups, localized texts and
 * legend rows. Each styled button keeps its normal bitmap in Tag, so EnableButton can swap between
 * that image and a shared gray one, while the hover handlers swap to a darker variant only while
 * the button is enabled. On every selection change all buttons are first disabled, the selected
 * elements are sorted into lists by stored configuration and change type, and each button is
 * re-enabled only when the whole selection qualifies for it.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.Extentions.Common;
using GalvoLio.Revit.Extentions.Common.Controls;
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D;
using System.Drawing;
using System.Drawing.Drawing2D;
using GalvoLio.Revit.SmartDetails.HelperClasses;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions;
using GalvoLio.ElementExtentions;

namespace GalvoLio.Revit.SmartDetails.Forms
{
    public partial class SDManager : UserControl
    {
        /// <summary>
        /// Browser whose grid selection drives every button state; GetSelectedElementInfoCSList on
        /// it supplies the elements examined in dataGridView_SelectionChanged.
        /// </summary>
        public ElementBrowserModify2 ElementBrowser;
        /// <summary>
        /// Set once in the constructor. When true, Create Assemblies is hidden, Delete Details is
        /// shown and takes part in the enable logic, and the three parameter legend rows are left
        /// out.
        /// </summary>
        private bool isUpdate;
        private Transaction _transaction;
        /// <summary>
        /// Normal and hover gradient images, built once by CreateBlueAndGreenBitmapsForButtons at
        /// the size of buttonCreateAssemblies and shared between several buttons, so they must not
        /// be disposed per button.
        /// </summary>
        private Bitmap _bmpGreen;
        private Bitmap _bmpGreenHover;
        private Bitmap _bmpWhite;
        private Bitmap _bmpWhiteHover;
        private Bitmap _bmpBlue;
        private Bitmap _bmpBlueHover;
        private Bitmap _bmpOrange;
        private Bitmap _bmpOrangeHover;
        private Bitmap _bmpRemove;
        private Bitmap _bmpRemoveHover;
        private Bitmap _bmpInvalidGeometry;
        private Bitmap _bmpInvalidGeometryHover;
        /// <summary>
        /// Flat gray image for disabled buttons. It also gates EnableButton: while it is null,
        /// EnableButton changes nothing, not even Enabled.
        /// </summary>
        private Bitmap _bmpDisabled;

        private bool isModlessForm = true;

        /// <summary>
        /// Builds only the designer controls, with no bitmaps, handlers, translations or legend
        /// rows.
        /// </summary>
        public SDManager()
        {
            InitializeComponent();
        }  

        /// <summary>
        /// Chains to this() so the designer controls exist before they are styled and wired;
        /// without that, the width and height read in AssigneColorsForButtons would come from
        /// controls that do not exist yet.
        /// </summary>
        public SDManager(ElementBrowserModify2 elementBrowser, bool isUpdate) : this()
        {
            this.isUpdate = isUpdate;
            this.ElementBrowser = elementBrowser;
            // Must run after InitializeComponent, because the bitmap size is taken from
            // buttonCreateAssemblies (230 by 23 as designed).
            AssigneColorsForButtons();
            // Every grid selection change from here on recomputes the button states through
            // dataGridView_SelectionChanged.
            ElementBrowser.bidBrowser.dataGridView.SelectionChanged += dataGridView_SelectionChanged;
            buttonCreateAssemblies.Click += buttonCreateAssemblies_Click;
            buttonEditWDCType.Click += buttonEditWDCType_Click;
            // In update mode the delete action takes the place of the create action in the same
            // column.
            if (isUpdate)
            {
                buttonCreateAssemblies.Visible = false;
                buttonDeletaDetails.Visible = true;
            }
            buttonUpdateAssemblies.Click += buttonUpdateAssemblies_Click;
            SetTranslations();
            // Runs after isUpdate is stored at the top of this constructor, since the legend
            // contents depend on it.
            FillColorExplanations();
        }

        /// <summary>
        /// Rebinds the picker to the repository's configurations and chooses the selection in
        /// priority order: the name selected before the rebind if it still exists, else the
        /// repository default if it exists, else the first item. Example: previously "A",
        /// repository now holding "B" and "C" with default "C" ends with "C" selected. An empty
        /// repository leaves nothing selected; any exception is swallowed and the picker keeps
        /// whatever state it reached.
        /// </summary>
        public void BindWTCTypesToCombobox(SmartDetailsConfigurationRepository Repository)
        {
            try
            {
                // Captured before DataSource is replaced, because rebinding resets the current
                // selection.
                string previouslySelected = "";
                if (comboBoxCurrentWTC.SelectedValue != null)
                {
                    previouslySelected = comboBoxCurrentWTC.SelectedValue.ToString();
                }
                // ToList takes a snapshot, so later changes to Repository.Configurations show only
                // after this method is called again.
                comboBoxCurrentWTC.DataSource = Repository.Configurations.Select(x => x.Item).ToList();
                // Both members are ConfigurationName, so SelectedValue is the name string and
                // names act as the keys for restoring a selection.
                comboBoxCurrentWTC.DisplayMember = "ConfigurationName";
                comboBoxCurrentWTC.ValueMember = "ConfigurationName";

                // Names are compared with ==, which is an exact, case-sensitive match.
                if (!string.IsNullOrWhiteSpace(previouslySelected) && Repository.Configurations.Any(x => x.Item.ConfigurationName == previouslySelected))
                {
                    comboBoxCurrentWTC.SelectedValue = previouslySelected;
                }
                else if (!string.IsNullOrWhiteSpace(Repository.DefaultConfigInfo.ConfigurationName) && Repository.Configurations.Any(x => x.Item.ConfigurationName == Repository.DefaultConfigInfo.ConfigurationName))
                {                    
                    comboBoxCurrentWTC.SelectedValue = Repository.DefaultConfigInfo.ConfigurationName;
                }

                //if no combobox item is selected select the first one
                if (comboBoxCurrentWTC.Items.Count > 0 && comboBoxCurrentWTC.SelectedIndex < 0)
                    comboBoxCurrentWTC.SelectedIndex = 0; 
            }
            catch
            {
                
            }
        }

        /// <summary>
        /// Gives buttons a flat style, black text and a gradient background, and stores that
        /// background in Tag so EnableButton can restore it after a disabled period. Each block
        /// runs only when its guard bitmaps exist, so a failed bitmap build leaves those buttons
        /// with their designer look.
        /// </summary>
        private void AssigneColorsForButtons()
        {
            // Bitmaps are created only here, so resizing the control later does not regenerate
            // them at a new size.
            CreateBlueAndGreenBitmapsForButtons(buttonCreateAssemblies.Width, buttonCreateAssemblies.Height);
            if (_bmpGreen != null && _bmpGreenHover != null) {
                // Green for the edit button; the orange block below runs afterwards and replaces
                // both the image and the Tag.
                buttonEditWDCType.FlatStyle = FlatStyle.Flat;
                buttonEditWDCType.ForeColor = Color.Black;
                buttonEditWDCType.BackgroundImage = _bmpGreen;
                buttonEditWDCType.Tag = _bmpGreen;
                //Hover
                buttonEditWDCType.MouseHover += new EventHandler(buttonEditWDCType_MouseHover);
                buttonEditWDCType.MouseLeave += new EventHandler(buttonEditWDCType_MouseLeave);
            }

            //Red button
            if (_bmpRemove != null && _bmpRemoveHover != null) {
                // The update button gets the light red gradient with a stronger red on hover.
                buttonUpdateAssemblies.FlatStyle = FlatStyle.Flat;
                buttonUpdateAssemblies.ForeColor = Color.Black;
                buttonUpdateAssemblies.BackgroundImage = _bmpRemove;
                buttonUpdateAssemblies.Tag = _bmpRemove;
                //Hover
                buttonUpdateAssemblies.MouseHover += new EventHandler(buttonUpdateAssemblies_MouseHover);
                buttonUpdateAssemblies.MouseLeave += new EventHandler(buttonUpdateAssemblies_MouseLeave);
            }
            //END Red button

            //Orange
            if (_bmpBlue != null && _bmpBlueHover != null) {
                // When the blue bitmaps exist, the edit button ends up orange, and because the
                // same hover handlers are added again here, they are attached a second time.
                buttonEditWDCType.FlatStyle = FlatStyle.Flat;
                buttonEditWDCType.ForeColor = Color.Black;
                buttonEditWDCType.BackgroundImage = _bmpOrange;
                buttonEditWDCType.Tag = _bmpOrange;
                //Hover
                buttonEditWDCType.MouseHover += new EventHandler(buttonEditWDCType_MouseHover);
                buttonEditWDCType.MouseLeave += new EventHandler(buttonEditWDCType_MouseLeave);
                //END Orange

                //Blue
                buttonUpdateToCurentWDCType.FlatStyle = FlatStyle.Flat;
                buttonUpdateToCurentWDCType.ForeColor = Color.Black;
                buttonUpdateToCurentWDCType.BackgroundImage = _bmpBlue;
                buttonUpdateToCurentWDCType.Tag = _bmpBlue;
                //Hover
                buttonUpdateToCurentWDCType.MouseHover += new EventHandler(buttonUpdateToCurentWDCType_MouseHover);
                buttonUpdateToCurentWDCType.MouseLeave += new EventHandler(buttonUpdateToCurentWDCType_MouseLeave);
                //END Blue
            } 
            // Create Assemblies, Delete Details and both gravity point buttons share the white
            // gradient; Update Elements gets the red invalid-geometry gradient instead.
            if (_bmpWhite != null && _bmpWhite != null) {

                //White
                buttonCreateAssemblies.FlatStyle = FlatStyle.Flat;
                buttonCreateAssemblies.ForeColor = Color.Black;
                buttonCreateAssemblies.BackgroundImage = _bmpWhite;
                buttonCreateAssemblies.Tag = _bmpWhite;
                //Hover
                buttonCreateAssemblies.MouseHover += new EventHandler(buttonCreateAssemblies_MouseHover);
                buttonCreateAssemblies.MouseLeave += new EventHandler(buttonCreateAssemblies_MouseLeave);
                //END White
                //White
                buttonDeletaDetails.FlatStyle = FlatStyle.Flat;
                buttonDeletaDetails.ForeColor = Color.Black;
                buttonDeletaDetails.BackgroundImage = _bmpWhite;
                buttonDeletaDetails.Tag = _bmpWhite;
                //Hover
                buttonDeletaDetails.MouseHover += new EventHandler(buttonCreateAssemblies_MouseHover);
                buttonDeletaDetails.MouseLeave += new EventHandler(buttonCreateAssemblies_MouseLeave);
                //END White
                buttonUpdateByGeometry.FlatStyle = FlatStyle.Flat;
                buttonUpdateByGeometry.ForeColor = Color.Black;
                buttonUpdateByGeometry.BackgroundImage = _bmpInvalidGeometry;
                buttonUpdateByGeometry.Tag = _bmpInvalidGeometry;
                //Hover
                buttonUpdateByGeometry.MouseHover += new EventHandler(buttonUpdateByGeometry_MouseHover);
                buttonUpdateByGeometry.MouseLeave += new EventHandler(buttonUpdateByGeometry_MouseLeave);

                buttonDeleteGravityPoint.FlatStyle = FlatStyle.Flat;
                buttonDeleteGravityPoint.ForeColor = Color.Black;
                buttonDeleteGravityPoint.BackgroundImage = _bmpWhite;
                buttonDeleteGravityPoint.Tag = _bmpWhite;
                //Hover
                buttonDeleteGravityPoint.MouseHover += new EventHandler(buttonCreateAssemblies_MouseHover);
                buttonDeleteGravityPoint.MouseLeave += new EventHandler(buttonCreateAssemblies_MouseLeave);


                buttonInsertGravityPoint.FlatStyle = FlatStyle.Flat;
                buttonInsertGravityPoint.ForeColor = Color.Black;
                buttonInsertGravityPoint.BackgroundImage = _bmpWhite;
                buttonInsertGravityPoint.Tag = _bmpWhite;
                //Hover
                buttonInsertGravityPoint.MouseHover += new EventHandler(buttonCreateAssemblies_MouseHover);
                buttonInsertGravityPoint.MouseLeave += new EventHandler(buttonCreateAssemblies_MouseLeave);
            }
        }
               

        /// <summary>
        /// Every hover and leave handler follows one pattern: it swaps the image only while the
        /// button is enabled, so the gray image set by EnableButton is not replaced when the mouse
        /// passes over a disabled button. Exceptions are swallowed.
        /// </summary>
        private void buttonCreateAssemblies_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonCreateAssemblies.Enabled)
                {
                    buttonCreateAssemblies.BackgroundImage = _bmpWhite;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// MouseHover fires only after the pointer rests on the button, so the darker image appears
        /// after a short delay; MouseLeave puts the normal image back.
        /// </summary>
        private void buttonCreateAssemblies_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonCreateAssemblies.Enabled)
                {
                    buttonCreateAssemblies.BackgroundImage = _bmpWhiteHover;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Restores the light red image after the pointer leaves.
        /// </summary>
        private void buttonUpdateAssemblies_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateAssemblies.Enabled)
                {
                    buttonUpdateAssemblies.BackgroundImage = _bmpRemove;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Shows the stronger red while the pointer rests on Update Elements.
        /// </summary>
        private void buttonUpdateByGeometry_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateByGeometry.Enabled)
                {
                    buttonUpdateByGeometry.BackgroundImage = _bmpInvalidGeometryHover;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Returns Update Elements to its normal red gradient.
        /// </summary>
        private void buttonUpdateByGeometry_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateByGeometry.Enabled)
                {
                    buttonUpdateByGeometry.BackgroundImage = _bmpInvalidGeometry;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Darker red on hover for the update button.
        /// </summary>
        private void buttonUpdateAssemblies_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateAssemblies.Enabled)
                {
                    buttonUpdateAssemblies.BackgroundImage = _bmpRemoveHover;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Restores orange, matching the Tag set for the edit button in AssigneColorsForButtons.
        /// </summary>
        private void buttonEditWDCType_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonEditWDCType.Enabled)
                {
                    buttonEditWDCType.BackgroundImage = _bmpOrange;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Darker blue for Update to Current on hover.
        /// </summary>
        private void buttonUpdateToCurentWDCType_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateToCurentWDCType.Enabled)
                {
                    buttonUpdateToCurentWDCType.BackgroundImage = _bmpBlueHover;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Returns Update to Current to the normal blue.
        /// </summary>
        private void buttonUpdateToCurentWDCType_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateToCurentWDCType.Enabled)
                {
                    buttonUpdateToCurentWDCType.BackgroundImage = _bmpBlue;
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Darker orange on hover for the edit button.
        /// </summary>
        private void buttonEditWDCType_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonEditWDCType.Enabled)
                {
                    buttonEditWDCType.BackgroundImage = _bmpOrangeHover;
                }            
            }
            catch
            {

            }
        }
        
        /// <summary>
        /// Fills each bitmap's full rectangle with a vertical gradient from the top color to the
        /// bottom color; Graphics and brush are disposed by using, while the bitmaps stay in
        /// fields. Most hover variants start where the normal one ends, so they look darker: white
        /// runs 255 to 233 and its hover 233 to 215. A zero width or height makes the Bitmap
        /// constructor throw, which the catch handles.
        /// </summary>
        private void CreateBlueAndGreenBitmapsForButtons(int width, int height)
        {
            try
            {
                //Red for change button
                _bmpInvalidGeometry = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpInvalidGeometry))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpInvalidGeometry.Width, _bmpInvalidGeometry.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(255, 160, 160), Color.FromArgb(215, 90, 90), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                //Red for change button
                _bmpInvalidGeometryHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpInvalidGeometryHover))
                {
                    // Both invalid-geometry bitmaps share width and height, so the rectangle
                    // covers the whole hover image.
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpInvalidGeometryHover.Width, _bmpInvalidGeometry.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(255, 70, 70), Color.FromArgb(215, 50, 50), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpWhite = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpWhite))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpWhite.Width, _bmpWhite.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(255, 255, 255), Color.FromArgb(233, 233, 233), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpWhiteHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpWhiteHover))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpWhiteHover.Width, _bmpWhiteHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(233, 233, 233), Color.FromArgb(215, 215, 215), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpGreen = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpGreen))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpGreen.Width, _bmpGreen.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(0, 180, 0), Color.FromArgb(0, 80, 0), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                //Green
                _bmpGreenHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpGreenHover))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpGreenHover.Width, _bmpGreenHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(0, 200, 0), Color.FromArgb(0, 100, 0), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpBlue = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpBlue))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpBlue.Width, _bmpBlue.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(174, 223, 225), Color.FromArgb(154, 215, 218), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpBlueHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpBlueHover))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpBlueHover.Width, _bmpBlueHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(154, 215, 218), Color.FromArgb(123, 202, 206), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpOrange = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpOrange))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpOrange.Width, _bmpOrange.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(250, 185, 126), Color.FromArgb(249, 169, 98), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpOrangeHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpOrangeHover))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpOrangeHover.Width, _bmpOrangeHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(249, 169, 98), Color.FromArgb(247, 147, 55), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                // Start and end colors are equal, so this is a flat gray of 224 drawn through the
                // same gradient code.
                _bmpDisabled = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpDisabled))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpDisabled.Width, _bmpDisabled.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(224, 224, 224), Color.FromArgb(224, 224, 224), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                //Red
                _bmpRemove = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpRemove))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpRemove.Width, _bmpRemove.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(255, 200, 200), Color.FromArgb(255, 140, 140), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
                _bmpRemoveHover = new Bitmap(width, height);
                using (Graphics g = Graphics.FromImage(_bmpRemoveHover))
                {
                    Rectangle gradientRect = new Rectangle(0, 0, _bmpRemoveHover.Width, _bmpRemoveHover.Height);
                    using (LinearGradientBrush brush = new LinearGradientBrush(
                        gradientRect, Color.FromArgb(255, 140, 140), Color.FromArgb(255, 80, 80), LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(brush, gradientRect);
                    }
                }
            }
            catch
            {
                // Clearing _bmpDisabled makes EnableButton a no-op, and the null blue and green
                // bitmaps make AssigneColorsForButtons skip their blocks; bitmaps created before
                // the failure are kept.
                _bmpBlue = null;
                _bmpBlueHover = null;
                _bmpGreen = null;
                _bmpGreenHover = null;
                _bmpDisabled = null;
            }
        }

        /// <summary>
        /// Sets Enabled first, then the look: enabling restores the Tag bitmap with black text,
        /// disabling shows the gray bitmap with light gray (195) text. A button without a Tag only
        /// has Enabled changed. Changing Enabled on buttonCreateAssemblies also raises its
        /// EnabledChanged event, which syncs the gravity point check box.
        /// </summary>
        private void EnableButton(bool enable, Button button)
        {
            if (_bmpDisabled != null && button != null)
            {
                button.Enabled = enable;
                if (button.Tag != null)
                {
                    if (enable)
                    {
                        //get orginal image                    
                        var img = button.Tag as Bitmap;
                        if (img != null)
                        {
                            button.BackgroundImage = img;
                            button.ForeColor = Color.Black;
                        }
                    }
                    else
                    {
                        button.BackgroundImage = _bmpDisabled;
                        button.ForeColor = Color.FromArgb(195, 195, 195);
                    }
                }
            }
        }

        /// <summary>
        /// Adds the legend rows top to bottom in this fixed order. Colors come from GlobalConstants
        /// except the plain up-to-date row, which uses a literal light green (188, 245, 188);
        /// labels come from localization keys with an empty third argument.
        /// </summary>
        private void FillColorExplanations()
        {
            ColorValue cv0 = new ColorValue(GlobalConstants.UpToDateWithGravityPoint, Localization.GetString("labelElementsUpYoDateWithGravityPoint"), "");
            flowLayoutPanelColorValues.Controls.Add(cv0);
            ColorValue cv = new ColorValue(Color.FromArgb(188, 245, 188), Localization.GetString("labelElementsUpToDate"), "");
            flowLayoutPanelColorValues.Controls.Add(cv);
            ColorValue cv2 = new ColorValue(GlobalConstants.GeometryChanged, Localization.GetString("labelElementsNeedUpdateByGeometry"), "");
            flowLayoutPanelColorValues.Controls.Add(cv2);
            ColorValue cv4 = new ColorValue(GlobalConstants.NeedsUpdate, Localization.GetString("labelElementsNeedUpdate"), "");
            flowLayoutPanelColorValues.Controls.Add(cv4);
            ColorValue cv3 = new ColorValue(GlobalConstants.DeletedWTC, Localization.GetString("labelElementsWithDeletedDC"), "");
            flowLayoutPanelColorValues.Controls.Add(cv3);
            ColorValue cv5 = new ColorValue(GlobalConstants.InvalidElementSchema, Localization.GetString("labelElementsWithCopiedSchema"), "");
            flowLayoutPanelColorValues.Controls.Add(cv5);
            // The grouping, instance and type parameter rows are only added outside update mode.
            if (!this.isUpdate)
            {
                flowLayoutPanelColorValues.Controls.Add(GlobalColorValues.ColorValue_GroupingParameter());
                flowLayoutPanelColorValues.Controls.Add(GlobalColorValues.ColorValue_InstanceParameter());
                flowLayoutPanelColorValues.Controls.Add(GlobalColorValues.ColorValue_TypeParameter());
            }
        }

        /// <summary>
        /// Recomputes button states in three steps: disable everything, sort each selected element
        /// into lists, then enable each button only when its list covers the whole selection. An
        /// exception at any point is swallowed and leaves the remaining buttons disabled, because
        /// enabling happens only after the loop.
        /// </summary>
        private void dataGridView_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                    EnableButton(false, buttonCreateAssemblies);
                    EnableButton(false, buttonUpdateAssemblies);
                    EnableButton(false, buttonEditWDCType);
                    EnableButton(false, buttonUpdateToCurentWDCType);
                    EnableButton(false, buttonUpdateByGeometry);
                    EnableButton(false, buttonDeleteGravityPoint);
                    EnableButton(false, buttonInsertGravityPoint);
                    if (isUpdate) {
                        EnableButton(false, buttonDeletaDetails);
                    }
                    // An empty selection skips the block below, so all buttons stay disabled.
                    List<ElementInfoCS> selectedElementInfoCS = ElementBrowser.GetSelectedElementInfoCSList();
                    if (selectedElementInfoCS.Count > 0)
                    {
                        List<AssemblyInstance> upToDateAssemblyInstances = new List<AssemblyInstance>();
                        List<AssemblyInstance> assemblyInstancesWithConfiguration = new List<AssemblyInstance>();
                        List<Element> elementWithGravityPoint = new List<Element>();
                        List<Element> elementWithoutGravityPoint = new List<Element>();
                        List<Element> elementsWithoutConfiguration = new List<Element>();
                        if (selectedElementInfoCS.Count > 0)
                        {
                            foreach (ElementInfoCS eInfo in selectedElementInfoCS)
                            {
                                // Elements without AdditionalData, or without any persisted
                                // configuration, count as unconfigured and can only qualify for
                                // Create Assemblies.
                                if (eInfo.AdditionalData != null)
                                {
                                    if (HasConfigurationElement(eInfo.Element))
                                    {
                                        AssemblyInstance a = AssemblyUtils.GetAssemblyFromElement(eInfo.Element);
                                        // An AdditionalData of another type makes ad null, and the
                                        // next line throws; the catch then leaves every button
                                        // disabled.
                                        AssemblyDataForMoifyForm ad = eInfo.AdditionalData as AssemblyDataForMoifyForm;
                                        // NeedUpdate, GeometryChanged and copied-schema elements
                                        // count toward the Update Assemblies list, and also toward
                                        // the delete-gravity list when their extended data holds a
                                        // non-empty inserted gravity point guid.
                                        if (ad.ChangeType == ElementChangeType.NeedUpdate || ad.ChangeType == ElementChangeType.GeometryChanged || ad.ChangeType == ElementChangeType.ElementWithCopieSchema)
                                        {
                                            upToDateAssemblyInstances.Add(a);
                                            if (ad.ExtendedData != null && ad.ExtendedData.ElementGravityPoint != null && ad.ExtendedData.ElementGravityPoint.InsertedGravityPointGuid != "")
                                            {
                                                elementWithGravityPoint.Add(eInfo.Element);
                                            }
                                        }
                                        // Plain UpToDate elements qualify both for updating and
                                        // for inserting a gravity point.
                                        if (ad.ChangeType == ElementChangeType.UpToDate)
                                        {
                                            upToDateAssemblyInstances.Add(a);
                                            elementWithoutGravityPoint.Add(eInfo.Element);
                                        }
                                        // Up-to-date elements that already carry a gravity point
                                        // qualify only for removing it, not for Update Assemblies.
                                        if (ad.ChangeType == ElementChangeType.UpToDateWithGravityPoint)
                                        {
                                            elementWithGravityPoint.Add(eInfo.Element);
                                        }
                                        // Every configured element lands here whatever its change
                                        // type; this list gates the edit, update-to-current,
                                        // update-by-geometry and delete buttons.
                                        assemblyInstancesWithConfiguration.Add(a);
                                    }
                                    else
                                    {
                                        elementsWithoutConfiguration.Add(eInfo.Element);
                                    }
                                }
                                else
                                {
                                    elementsWithoutConfiguration.Add(eInfo.Element);
                                }
                            }
                        }
                        // All-or-nothing rule. Example: three selected, two UpToDate and one
                        // UpToDateWithGravityPoint gives an update count of 2, not 3, so Update
                        // stays disabled; the gravity lists hold 2 and 1, so neither gravity
                        // button is enabled either.
                        if (upToDateAssemblyInstances.Count > 0 && selectedElementInfoCS.Count == upToDateAssemblyInstances.Count)
                        {
                            EnableButton(true, buttonUpdateAssemblies);
                        }
                        // Editing needs exactly one selected element, and it must be configured.
                        if (assemblyInstancesWithConfiguration.Count == 1 && selectedElementInfoCS.Count == 1)
                        {
                            EnableButton(true, buttonEditWDCType);
                        }
                        // In update mode Delete Details follows the same rule as Update to
                        // Current: every selected element must be configured.
                        if (assemblyInstancesWithConfiguration.Count == selectedElementInfoCS.Count && selectedElementInfoCS.Count > 0)
                        {
                            EnableButton(true, buttonUpdateToCurentWDCType);
                            EnableButton(true, buttonUpdateByGeometry);
                            if (isUpdate) {
                                EnableButton(true, buttonDeletaDetails);
                            }
                        }

                        // Create needs every selected element to be unconfigured, so a mixed
                        // selection enables neither create nor the configured-element buttons.
                        if (elementsWithoutConfiguration.Count > 0 && elementsWithoutConfiguration.Count == selectedElementInfoCS.Count)
                        {
                            EnableButton(true, buttonCreateAssemblies);
                        }
                        if (elementWithoutGravityPoint.Count > 0 && elementWithoutGravityPoint.Count == selectedElementInfoCS.Count)
                        {
                            EnableButton(true, buttonInsertGravityPoint);
                        }
                        if (elementWithGravityPoint.Count > 0 && elementWithGravityPoint.Count == selectedElementInfoCS.Count)
                        {
                            EnableButton(true, buttonDeleteGravityPoint);
                        }
                    }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Reads the persisted IHInfo from the element; a null element, no persisted info or no
        /// inserted configuration all give false.
        /// </summary>
        private bool HasConfigurationElement(Element e)
        {
            if (e != null)
            {
                var ihInfo = IHInfo.GetPersisted(e);
                return ihInfo?.HasAnyConfigurationsInserted() ?? false; 
            }
            return false;
        }

        /// <summary>
        /// True only when exactly one sheet is found; zero sheets, several sheets or an exception
        /// give false.
        /// </summary>
        private bool HasSheetView(AssemblyInstance assemblyInstance)
        {
            try
            {
                return AssemblyUtils.GetAssemblySheets(assemblyInstance).Count == 1;
            }
            catch
            {

            }
            return false;
        }

        private void buttonEditWDCType_Click(object sender, EventArgs e)
        {
        }
        private void buttonCreateAssemblies_Click(object sender, EventArgs e)
        {
        }
        private void buttonUpdateAssemblies_Click(object sender, EventArgs e)
        {
        }
        /// <summary>
        /// Replaces the designer texts with localized ones. Calls with a second argument pass a
        /// fallback text; the label and the warnings group get a trailing colon added here, so the
        /// localized strings must not end with one.
        /// </summary>
        private void SetTranslations()
        {
            this.buttonEditWDCType.Text = Localization.GetString("buttonEditConfiguration");
            this.buttonCreateAssemblies.Text = Localization.GetString("buttonInsertDetails");
            this.buttonUpdateAssemblies.Text = Localization.GetString("buttonUpdateElements");
            this.buttonUpdateToCurentWDCType.Text = Localization.GetString("buttonUpdateToCurrentDC");
            this.labelCurrentWDCType.Text = Localization.GetString("labelCurrentSmartDetailsConfigurationDC") + ":";
            this.warnings.Text = Localization.GetString("labelDCWarnings", "DC Warnings") + ":";
            this.buttonUpdateByGeometry.Text = Localization.GetString("buttonUpdateElementsByGeom", "Update Elements");
            this.checkBoxGravityPoint.Text = Localization.GetString("cInsertGravityPoints", "Insert Gravity Point.");
            this.groupBoxLegend.Text = Localization.GetString("groupBoxLegend", "Legend");
        }

        /// <summary>
        /// Mirrors the Enabled state of Create Assemblies onto the gravity point check box, so the
        /// option can only be changed while details can be inserted. Because
        /// dataGridView_SelectionChanged always disables the create button first, the check box is
        /// disabled on every selection change until the selection qualifies again.
        /// </summary>
        private void buttonCreateAssemblies_EnabledChanged(object sender, EventArgs e)
        {
            Button b = sender as Button;
            if (b != null)
            {
                if (b.Enabled)
                {
                    checkBoxGravityPoint.Enabled = true;
                }
                else
                {
                    checkBoxGravityPoint.Enabled = false;
                }
            }
        }
    }
}
