/*
 * Drives a Revit side panel of assembly action buttons, a configuration picker and a colour
 * legend. The two-argument constructor paints the buttons with generated gradient bitmaps, fills
 * the legend, translates the captions and subscribes to the element browser's grid. Whenever the
 * grid selection changes, every button is disabled and then re-enabled according to what is
 * selected: new elements, existing assemblies, or assemblies that need an update. EnableButton
 * restores a button's normal look from the bitmap kept in its Tag, so the painting step must run
 * before any enabling. A transaction opened by StartTransactionForModeless is held in a field
 * until CommitModelessTransaction commits it or rolls it back.
 */
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.LoggingUtility;
using GalvoLio.Revit.Extentions;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.MainAssembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Manager;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using GalvoLio.Revit.SmartAssemblies.Core;
using GalvoLio.Revit.SmartAssemblies.Forms.Controls;
using Autodesk.Revit.DB;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Color = System.Drawing.Color;

namespace GalvoLio.Revit.SmartAssemblies.Forms.Controls
{
    public partial class UCFloorManager : UserControl
    {
        /// <summary>
        /// Supplies the grid whose selection drives the buttons, the selected element list and the
        /// UI application for transactions; only the two-argument constructor sets it.
        /// </summary>
        public ElementBrowserModify2 ElementBrowser;

        /// <summary>
        /// Starts as true and is never reassigned here, so both transaction methods always act on
        /// the held transaction.
        /// </summary>
        bool isModlessForm = true;
        /// <summary>
        /// When true, the legend shows only the three assembly-state entries; otherwise it shows
        /// seven, adding the no-mark entry and the three parameter entries.
        /// </summary>
        bool isUpdate = false;
        /// <summary>
        /// Shared between StartTransactionForModeless and CommitModelessTransaction; it stays null
        /// if starting failed, and it is replaced on every start.
        /// </summary>
        Transaction _transaction = null;

        #region Buttons

        /// <summary>
        /// Each colour has a normal and a hover bitmap, drawn once at construction at one size and
        /// shared by every button that uses that colour.
        /// </summary>
        Bitmap _bmpGreen = null;
        Bitmap _bmpGreenHover = null;
        Bitmap _bmpWhite = null;
        Bitmap _bmpWhiteHover = null;
        Bitmap _bmpBlue = null;
        Bitmap _bmpBlueHover = null;
        Bitmap _bmpOrange = null;
        Bitmap _bmpOrangeHover = null;
        Bitmap _bmpRemove = null;
        Bitmap _bmpRemoveHover = null;
        /// <summary>
        /// Acts as the gate for EnableButton: while this is null, no button's enabled state or look
        /// is changed.
        /// </summary>
        Bitmap _bmpDisabled = null;

        #endregion Buttons

        /// <summary>
        /// Builds only the designer layout, leaving ElementBrowser null and the bitmaps unset, so
        /// nothing is subscribed and EnableButton has no effect.
        /// </summary>
        public UCFloorManager()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Order matters here: the buttons must be painted, and their Tag images stored, before any
        /// selection event can call EnableButton. The legend also depends on isUpdate being
        /// assigned first.
        /// </summary>
        public UCFloorManager(ElementBrowserModify2 elementBrowser, bool isUpdate) : this()
        {
            this.isUpdate = isUpdate;
            this.ElementBrowser = elementBrowser;

            AssigneColorsForButtons();

            // Every selection change in the browser grid re-evaluates which buttons are enabled.
            ElementBrowser.bidBrowser.dataGridView.SelectionChanged +=
                new EventHandler(dataGridView_SelectionChanged);

            this.buttonEditWDCType.Click +=
                new EventHandler(buttonEditWDCType_Click);

            this.buttonCreateAssemblies.Click +=
                new EventHandler(buttonCreateAssemblies_Click);

            this.buttonUpdateAssemblies.Click +=
                new EventHandler(buttonUpdateAssemblies_Click);

            // Runs after the designer texts are in place, so localized strings replace the
            // designer captions.
            SetTranslations();
            FillColorExplanations();
        }

        /// <summary>
        /// Rebinds the picker to the repository's configurations and keeps a sensible selection. It
        /// prefers the previously chosen name if it still exists, then the repository's default
        /// name if present, then the first item. For example, if "A" was selected and is gone, and
        /// the default "B" exists, "B" is selected. With an empty repository nothing is selected.
        /// Any exception, such as a null default info, is swallowed and leaves the picker partly
        /// updated.
        /// </summary>
        public void BindWTCTypesToCombobox(AssemblyViewConfigRepository WorkshopRepository)
        {
            try
            {
                // The name is captured before DataSource is replaced, because rebinding resets the
                // current selection.
                string previouslySelected = "";
                if (this.comboBoxCurrentWTC.SelectedValue != null)
                {
                    previouslySelected = this.comboBoxCurrentWTC.SelectedValue.ToString();
                }

                // Binds the inner Item objects rather than the repository entries, so the members
                // below resolve against the Item's ConfigurationName.
                this.comboBoxCurrentWTC.DataSource = WorkshopRepository.Configurations
                    .Select((x) => x.Item)
                    .ToList();

                // Display text and value are the same name, so SelectedValue is the configuration
                // name that is compared and restored above and below.
                this.comboBoxCurrentWTC.DisplayMember = "ConfigurationName";
                this.comboBoxCurrentWTC.ValueMember = "ConfigurationName";

                // The name is restored only if some configuration still carries it; setting an
                // unknown SelectedValue would not select anything.
                if (!string.IsNullOrWhiteSpace(previouslySelected) &&
                    WorkshopRepository.Configurations.Any((x) => x.Item.ConfigurationName == previouslySelected))
                {
                    this.comboBoxCurrentWTC.SelectedValue = previouslySelected;
                }
                else if (!string.IsNullOrWhiteSpace(WorkshopRepository.DefaultConfigInfo.ConfigurationName) &&
                    WorkshopRepository.Configurations.Any((x) => x.Item.ConfigurationName == WorkshopRepository.DefaultConfigInfo.ConfigurationName))
                {
                    this.comboBoxCurrentWTC.SelectedValue = WorkshopRepository.DefaultConfigInfo.ConfigurationName;
                }

                // Acts as a fallback so that a non-empty list never stays without a selection.
                if (comboBoxCurrentWTC.Items.Count > 0 &&
                    comboBoxCurrentWTC.SelectedIndex < 0)
                {
                    this.comboBoxCurrentWTC.SelectedIndex = 0;
                }
            }
            catch (Exception excp)
            {

            }
        }

        /// <summary>
        /// Builds the bitmaps at the current size of the Create Assemblies button (230 by 23 from
        /// the designer), then gives each button a flat style, a background image and hover
        /// handlers. The Tag gets the same image, so EnableButton can restore it after a disabled
        /// state. Each block runs only if the bitmaps it checks were created.
        /// </summary>
        private void AssigneColorsForButtons()
        {
            CreateBlueAndGreenBitmapsForButtons(
                buttonCreateAssemblies.Width,
                buttonCreateAssemblies.Height);

            // If bitmap creation failed, the green and blue bitmaps are null, and these buttons
            // keep their default system look.
            if (_bmpGreen != null && _bmpGreenHover != null)
            {
                this.buttonEditWDCType.FlatStyle = FlatStyle.Flat;
                this.buttonEditWDCType.ForeColor = Color.Black;
                this.buttonEditWDCType.BackgroundImage = _bmpGreen;
                this.buttonEditWDCType.Tag = _bmpGreen;

                this.buttonEditWDCType.MouseHover += new EventHandler(buttonEditWDCType_MouseHover);
                this.buttonEditWDCType.MouseLeave += new EventHandler(buttonEditWDCType_MouseLeave);
            }

            if (_bmpRemove != null && _bmpRemoveHover != null)
            {
                this.buttonUpdateAssemblies.FlatStyle = FlatStyle.Flat;
                this.buttonUpdateAssemblies.ForeColor = Color.Black;
                this.buttonUpdateAssemblies.BackgroundImage = _bmpRemove;
                this.buttonUpdateAssemblies.Tag = _bmpRemove;

                this.buttonUpdateAssemblies.MouseHover += new EventHandler(buttonUpdateAssemblies_MouseHover);
                this.buttonUpdateAssemblies.MouseLeave += new EventHandler(buttonUpdateAssemblies_MouseLeave);
            }

            // This block runs after the green one, so when both run the edit button ends up with
            // the orange image and orange Tag. The orange hover handlers below match that image.
            if (_bmpBlue != null && _bmpBlueHover != null)
            {
                this.buttonEditWDCType.FlatStyle = FlatStyle.Flat;
                this.buttonEditWDCType.ForeColor = Color.Black;
                this.buttonEditWDCType.BackgroundImage = _bmpOrange;
                this.buttonEditWDCType.Tag = _bmpOrange;

                this.buttonEditWDCType.MouseHover += new EventHandler(buttonEditWDCType_MouseHover);
                this.buttonEditWDCType.MouseLeave += new EventHandler(buttonEditWDCType_MouseLeave);

                this.buttonUpdateToCurentWDCType.FlatStyle = FlatStyle.Flat;
                this.buttonUpdateToCurentWDCType.ForeColor = Color.Black;
                this.buttonUpdateToCurentWDCType.BackgroundImage = _bmpBlue;
                this.buttonUpdateToCurentWDCType.Tag = _bmpBlue;

                this.buttonUpdateToCurentWDCType.MouseHover += new EventHandler(buttonUpdateToCurentWDCType_MouseHover);
                this.buttonUpdateToCurentWDCType.MouseLeave += new EventHandler(buttonUpdateToCurentWDCType_MouseLeave);
            }

            // Create, Go to Sheet and Recalculate share the white bitmap; their hover handlers
            // swap in the white hover variant.
            if (_bmpWhite != null && _bmpWhite != null)
            {
                this.buttonCreateAssemblies.FlatStyle = FlatStyle.Flat;
                this.buttonCreateAssemblies.ForeColor = Color.Black;
                this.buttonCreateAssemblies.BackgroundImage = _bmpWhite;
                this.buttonCreateAssemblies.Tag = _bmpWhite;

                this.buttonCreateAssemblies.MouseHover += new EventHandler(buttonCreateAssemblies_MouseHover);
                this.buttonCreateAssemblies.MouseLeave += new EventHandler(buttonCreateAssemblies_MouseLeave);

                this.buttonGoToSheet.FlatStyle = FlatStyle.Flat;
                this.buttonGoToSheet.ForeColor = Color.Black;
                this.buttonGoToSheet.BackgroundImage = _bmpWhite;
                this.buttonGoToSheet.Tag = _bmpWhite;

                this.buttonGoToSheet.MouseHover += new EventHandler(buttonGoToSheet_MouseHover);
                this.buttonGoToSheet.MouseLeave += new EventHandler(buttonGoToSheet_MouseLeave);

                this.buttonRecalculateAssemblies.FlatStyle = FlatStyle.Flat;
                this.buttonRecalculateAssemblies.ForeColor = Color.Black;
                this.buttonRecalculateAssemblies.BackgroundImage = _bmpWhite;
                this.buttonRecalculateAssemblies.Tag = _bmpWhite;

                this.buttonRecalculateAssemblies.MouseHover += new EventHandler(buttonRecalculateAssemblies_MouseHover);
                this.buttonRecalculateAssemblies.MouseLeave += new EventHandler(buttonRecalculateAssemblies_MouseLeave);
            }
        }

        /// <summary>
        /// Like every hover and leave handler here, it changes the image only while the button is
        /// enabled, so the grey disabled image set by EnableButton is never overwritten by pointer
        /// movement.
        /// </summary>
        private void buttonCreateAssemblies_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonCreateAssemblies.Enabled)
                {
                    this.buttonCreateAssemblies.BackgroundImage = _bmpWhite;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Uses MouseHover, which fires after the pointer rests on the button, not on entry;
        /// MouseLeave restores the normal image.
        /// </summary>
        private void buttonCreateAssemblies_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonCreateAssemblies.Enabled)
                {
                    this.buttonCreateAssemblies.BackgroundImage = _bmpWhiteHover;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Restores the red image that matches this button's Tag.
        /// </summary>
        private void buttonUpdateAssemblies_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateAssemblies.Enabled)
                {
                    this.buttonUpdateAssemblies.BackgroundImage = _bmpRemove;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Shares the white pair with Create Assemblies and Recalculate.
        /// </summary>
        private void buttonGoToSheet_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonGoToSheet.Enabled)
                {
                    this.buttonGoToSheet.BackgroundImage = _bmpWhiteHover;
                }
            }
            catch (Exception excp)
            {
            }
        }

        private void buttonGoToSheet_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonGoToSheet.Enabled)
                {
                    this.buttonGoToSheet.BackgroundImage = _bmpWhite;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Hover variant for Recalculate; its enabled state is set in the selection handler.
        /// </summary>
        private void buttonRecalculateAssemblies_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonRecalculateAssemblies.Enabled)
                {
                    this.buttonRecalculateAssemblies.BackgroundImage = _bmpWhiteHover;
                }
            }
            catch (Exception excp)
            {
            }
        }

        private void buttonRecalculateAssemblies_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonRecalculateAssemblies.Enabled)
                {
                    this.buttonRecalculateAssemblies.BackgroundImage = _bmpWhite;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// The red hover image is a darker red than the normal one.
        /// </summary>
        private void buttonUpdateAssemblies_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateAssemblies.Enabled)
                {
                    this.buttonUpdateAssemblies.BackgroundImage = _bmpRemoveHover;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Restores the orange image, matching the Tag that AssigneColorsForButtons leaves on this
        /// button when the blue block runs.
        /// </summary>
        private void buttonEditWDCType_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonEditWDCType.Enabled)
                {
                    this.buttonEditWDCType.BackgroundImage = _bmpOrange;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// The blue pair is used only by this button.
        /// </summary>
        private void buttonUpdateToCurentWDCType_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateToCurentWDCType.Enabled)
                {
                    this.buttonUpdateToCurentWDCType.BackgroundImage = _bmpBlueHover;
                }
            }
            catch (Exception excp)
            {
            }
        }

        private void buttonUpdateToCurentWDCType_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateToCurentWDCType.Enabled)
                {
                    this.buttonUpdateToCurentWDCType.BackgroundImage = _bmpBlue;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Swaps in the darker orange hover image while the edit button is enabled.
        /// </summary>
        private void buttonEditWDCType_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonEditWDCType.Enabled)
                {
                    this.buttonEditWDCType.BackgroundImage = _bmpOrangeHover;
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Draws each bitmap as a two-colour linear gradient running from the top-left to the
        /// bottom-right corner (ForwardDiagonal). The hover variant starts at the normal variant's
        /// end colour and goes darker, so hovering reads as a deeper shade. A zero or negative size
        /// makes the Bitmap constructor throw, which lands in the catch.
        /// </summary>
        private void CreateBlueAndGreenBitmapsForButtons(int width, int height)
        {
            try
            {
                _bmpWhite = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpWhite))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpWhite.Width,
                        _bmpWhite.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(255, 255, 255),
                        Color.FromArgb(233, 233, 233),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpWhiteHover = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpWhiteHover))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpWhiteHover.Width,
                        _bmpWhiteHover.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(233, 233, 233),
                        Color.FromArgb(215, 215, 215),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpGreen = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpGreen))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpGreen.Width,
                        _bmpGreen.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(0, 180, 0),
                        Color.FromArgb(0, 80, 0),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpGreenHover = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpGreenHover))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpGreenHover.Width,
                        _bmpGreenHover.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(0, 200, 0),
                        Color.FromArgb(0, 100, 0),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpBlue = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpBlue))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpBlue.Width,
                        _bmpBlue.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(174, 223, 225),
                        Color.FromArgb(154, 215, 218),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpBlueHover = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpBlueHover))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpBlueHover.Width,
                        _bmpBlueHover.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(154, 215, 218),
                        Color.FromArgb(123, 202, 206),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpOrange = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpOrange))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpOrange.Width,
                        _bmpOrange.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(250, 185, 126),
                        Color.FromArgb(249, 169, 98),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpOrangeHover = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpOrangeHover))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpOrangeHover.Width,
                        _bmpOrangeHover.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(249, 169, 98),
                        Color.FromArgb(247, 147, 55),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                // Start and end colours are identical, so this gradient fills the bitmap with a
                // single flat grey.
                _bmpDisabled = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpDisabled))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpDisabled.Width,
                        _bmpDisabled.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(224, 224, 224),
                        Color.FromArgb(224, 224, 224),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpRemove = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpRemove))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpRemove.Width,
                        _bmpRemove.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(255, 200, 200),
                        Color.FromArgb(255, 140, 140),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }

                _bmpRemoveHover = new Bitmap(width, height);
                using (Graphics graphics = Graphics.FromImage(_bmpRemoveHover))
                {
                    Rectangle rect = new Rectangle
                        (
                        0,
                        0,
                        _bmpRemoveHover.Width,
                        _bmpRemoveHover.Height
                        );

                    using (LinearGradientBrush brush = new LinearGradientBrush
                        (
                        rect,
                        Color.FromArgb(255, 140, 140),
                        Color.FromArgb(255, 80, 80),
                        LinearGradientMode.ForwardDiagonal
                        ))
                    {
                        graphics.FillRectangle(brush, rect);
                    }
                }
            }
            catch
            {
                // Clears only these five fields. Any white, orange or red bitmaps created before
                // the failure stay assigned. A null _bmpDisabled makes EnableButton ignore all
                // later calls.
                _bmpBlue = null;
                _bmpBlueHover = null;
                _bmpGreen = null;
                _bmpGreenHover = null;
                _bmpDisabled = null;
            }
        }

        /// <summary>
        /// Sets the enabled state and look of a button. It does nothing at all unless the disabled
        /// bitmap exists. Enabling restores the image stored in the Tag with black text; disabling
        /// shows the flat grey image with light grey text. Buttons without a Tag change only their
        /// Enabled flag.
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
                        Bitmap img = button.Tag as Bitmap;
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
        /// Adds the legend entries to the top-down flow panel in a fixed order: no-mark (create
        /// mode only), up to date, needs update, deleted configuration, then the grouping, instance
        /// and type parameter entries (create mode only).
        /// </summary>
        private void FillColorExplanations()
        {
            //No assigne colors
            if (!isUpdate)
            {
                // The no-mark colour comes from the shared WPF theme resources rather than from
                // the assembly colour set used below.
                ColorValue cvNoMark = new GalvoLio.Revit.Extentions.Common.Controls.ColorValue
                    (
                    GalvoLio.Wpf.Controls.SharedResourcesExtensions.GetColor(GalvoLio.Wpf.Styles.ThemeResourceKey.MediaColor64),
                    Tallenex.Mui.Localization.GetString("labelNoMarkValue"),
                    ""
                    );
                this.flowLayoutPanelColorValues.Controls.Add(cvNoMark);
            }

            //Up to date
            GalvoLio.Revit.Extentions.Common.Controls.ColorValue cvUpToDate = new GalvoLio.Revit.Extentions.Common.Controls.ColorValue
                (
                GalvoLio.Revit.SmartAssemblies.Core.AssemblyColors.UpToDate,
                Tallenex.Mui.Localization.GetString("labelAssembliesUpToDate"),
                ""
                );
            // Appears in both modes, like the next two entries.
            this.flowLayoutPanelColorValues.Controls.Add(cvUpToDate);

            //To be updated
            ColorValue cvTbd = new GalvoLio.Revit.Extentions.Common.Controls.ColorValue
                (
                GalvoLio.Revit.SmartAssemblies.Core.AssemblyColors.NeedsUpdate,
                Tallenex.Mui.Localization.GetString("labelAssembliesNeedUpdate"),
                ""
                );
            this.flowLayoutPanelColorValues.Controls.Add(cvTbd);

            //Deleted WTC
            ColorValue cvDeletedWTC = new GalvoLio.Revit.Extentions.Common.Controls.ColorValue
                (
                GalvoLio.Revit.SmartAssemblies.Core.AssemblyColors.DeletedWTC,
                Tallenex.Mui.Localization.GetString("labelAssembliesWithDeletedWTC"),
                ""
                );
            this.flowLayoutPanelColorValues.Controls.Add(cvDeletedWTC);

            //Grouping Parameter
            if (!isUpdate)
            {
                // The three parameter entries come ready-made from GlobalColorValues instead of
                // being built here.
                this.flowLayoutPanelColorValues.Controls.Add
                        (
                        GlobalColorValues.ColorValue_GroupingParameter()
                        );

                //Instance Parameter
                this.flowLayoutPanelColorValues.Controls.Add
                        (
                        GlobalColorValues.ColorValue_InstanceParameter()
                        );

                //Type Parameter
                this.flowLayoutPanelColorValues.Controls.Add
                        (
                        GlobalColorValues.ColorValue_TypeParameter()
                        );
            }
        }

        private void dataGridView_SelectionChangedFloors(object sender, EventArgs e)
        {
        }

        private void buttonUpdateGeometryByFloors_Click(object sender, EventArgs e)
        {
        }

        private void menuItemUpdateFloorGeometryByFloor_ClickTask(List<ElementInfoCS> selectedElements)
        {
        }

        private void buttonUpdateByConfigurationByFloors_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Recomputes which buttons are enabled from the current selection. All six are disabled
        /// first. Each selected item is then sorted: one with AdditionalData counts as an existing
        /// assembly, and also as needing an update if its change type says so; one without counts
        /// as a new element. Example: with three items selected, two assemblies (one needing
        /// update) and one new element, only Recalculate is enabled. An exception leaves the
        /// buttons in whatever state they had reached.
        /// </summary>
        private void dataGridView_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                EnableButton(false, buttonCreateAssemblies);
                EnableButton(false, buttonUpdateAssemblies);
                EnableButton(false, buttonEditWDCType);
                EnableButton(false, buttonUpdateToCurentWDCType);
                EnableButton(false, buttonGoToSheet);
                EnableButton(false, buttonRecalculateAssemblies);

                // An empty selection leaves every button disabled.
                List<ElementInfoCS> infoCSs = ElementBrowser.GetSelectedElementInfoCSList();

                if (infoCSs.Count > 0)
                {
                    EnableButton(true, buttonRecalculateAssemblies);

                    List<AssemblyInstance> toBeUpdated = new List<AssemblyInstance>();
                    List<AssemblyInstance> bothTypes = new List<AssemblyInstance>();
                    List<Element> newAssemblyElements = new List<Element>();

                    if (infoCSs.Count > 0)
                    {
                        foreach (ElementInfoCS infocs in infoCSs)
                        {
                            if (infocs.AdditionalData != null)
                            {
                                // The assembly is looked up from the element itself, while the
                                // change state comes from the AdditionalData attached to the row.
                                AssemblyInstance assI = AssemblyUtils.GetAssemblyFromElement(infocs.Element);
                                AssemblyDataForMoifyForm data = infocs.AdditionalData as AssemblyDataForMoifyForm;

                                if (data.ChangeType == GalvoLio.Revit.SmartAssemblies.Core.AssemblyChangeType.NeedUpdate)
                                {
                                    toBeUpdated.Add(assI);
                                }

                                bothTypes.Add(assI);
                            }
                            else
                            {
                                newAssemblyElements.Add(infocs.Element);
                            }
                        }
                    }

                    // Update is offered only when every selected item needs an update; a single
                    // up-to-date item in the mix disables it.
                    if (toBeUpdated.Count > 0 && infoCSs.Count == toBeUpdated.Count)
                    {
                        EnableButton(true, buttonUpdateAssemblies);
                    }

                    // Editing and jumping to a sheet apply to exactly one existing assembly. Go to
                    // Sheet additionally requires a sheet for that assembly or for its main
                    // assembly.
                    if (bothTypes.Count == 1 && infoCSs.Count == 1)
                    {
                        EnableButton(true, this.buttonEditWDCType);

                        if (HasSheetView(bothTypes[0]))
                        {
                            EnableButton(true, this.buttonGoToSheet);
                        }
                    }

                    // Applying the current configuration needs every selected item to be an
                    // existing assembly.
                    if (bothTypes.Count == infoCSs.Count && infoCSs.Count > 0)
                    {
                        EnableButton(true, buttonUpdateToCurentWDCType);
                    }

                    // Creation is offered only when no selected item already has assembly data.
                    if (newAssemblyElements.Count > 0 && newAssemblyElements.Count == infoCSs.Count)
                    {
                        EnableButton(true, buttonCreateAssemblies);
                    }
                }
            }
            catch (Exception excp)
            {
            }
        }

        /// <summary>
        /// Returns true if the assembly has at least one sheet. Otherwise it resolves the main
        /// assembly through owning views and checks that one's sheets instead, so a copy can reach
        /// its main assembly's sheet. Any exception yields false.
        /// </summary>
        private bool HasSheetView(AssemblyInstance assemblyInstance)
        {
            try
            {
                var sheets = AssemblyUtils.GetAssemblySheets(assemblyInstance);
                if (sheets.Count >= 1)
                {
                    return true;
                }
                else
                {
                    // The method group is passed as the strategy MainAssemblyAndCopies uses to
                    // find the main assembly.
                    MainAssemblyAndCopies mac = new MainAssemblyAndCopies
                        (
                        assemblyInstance,
                        FramingAssemblyManagerUtils.GetMainAssemblieByOwningViews
                        );

                    if (mac.MainAssemblie != null)
                    {
                        if (AssemblyUtils.GetAssemblySheets(mac.MainAssemblie).Count >= 1)
                        {
                            return true;
                        }
                    }
                }
            }
            catch (Exception e)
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

        private void menuItemUpdateFloorGeometry_ClickTask(List<ElementInfoCS> selectedElements)
        {
        }

        private void buttonUpdateAssemblies_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Localized strings replace the designer captions. Only the legend box and label pass an
        /// explicit fallback text to GetString.
        /// </summary>
        private void SetTranslations()
        {
            this.buttonEditWDCType.Text = Tallenex.Mui.Localization.GetString("buttonEditWDCType");
            this.buttonCreateAssemblies.Text = Tallenex.Mui.Localization.GetString("buttonCreateAssemblies");
            this.buttonUpdateAssemblies.Text = Tallenex.Mui.Localization.GetString("buttonUpdateAssemblies");
            this.buttonUpdateToCurentWDCType.Text = Tallenex.Mui.Localization.GetString("buttonUpdateToCurrentSDC");

            this.buttonGoToSheet.Text = Tallenex.Mui.Localization.GetString("buttonGoToSheet");

            this.buttonRecalculateAssemblies.Text = Tallenex.Mui.Localization.GetString("buttonRecalculateAssemblies");

            this.groupBoxLegend.Text = Tallenex.Mui.Localization.GetString("groupBoxLegend", "Legend");
            this.labelCurrentWDCType.Text = Tallenex.Mui.Localization.GetString("labelCurrentWDCType", "Current Shop Drawing Configuration (SDC):");
        }

        /// <summary>
        /// Opens a named transaction on the active document and lets the assembly preprocessor
        /// configure it by reference before it starts. Failures are swallowed, so _transaction may
        /// be null or unstarted afterwards. This must be called before CommitModelessTransaction.
        /// </summary>
        public void StartTransactionForModeless(string transactionName)
        {
            if (isModlessForm)
            {
                try
                {
                    _transaction = new Transaction(ElementBrowser.uiApp.ActiveUIDocument.Document, transactionName);
                    GalvoLio.Revit.SmartAssemblies.TMP.AssemblyCreator.SetAssemblyTransactionPreprocessor(ref _transaction);
                    _transaction.Start();
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// Commits the held transaction by default, or rolls it back when rollBack is true. Unlike
        /// the start method, it rethrows any exception to the caller, including one raised when no
        /// transaction was started.
        /// </summary>
        public void CommitModelessTransaction(bool rollBack = false)
        {
            if (isModlessForm)
            {
                try
                {
                    if (!rollBack)
                    {
                        _transaction.Commit();
                    }
                    else
                    {
                        _transaction.RollBack();
                    }
                }
                catch
                {
                    throw;
                }
            }
        }

        /// <summary>
        /// Disables the edit button only while it is visible, then disables Create and Update.
        /// Other buttons keep their state, and failures are swallowed.
        /// </summary>
        private void DisableButtons()
        {
            try
            {
                if (buttonEditWDCType.Visible)
                {
                    EnableButton(false, buttonEditWDCType);
                }

                EnableButton(false, buttonCreateAssemblies);
                EnableButton(false, buttonUpdateAssemblies);
            }
            catch (Exception exc)
            {
            }
        }
    }
}
