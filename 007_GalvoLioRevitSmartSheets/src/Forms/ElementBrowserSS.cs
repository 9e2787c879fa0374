/*
 * Adds a sheet-management side panel to the inherited element browser, with buttons that create
 * sheets from views, create sheets in building-views mode, rename sheets after a view placed on
 * them, and fill a selected scale column from the scales of the views on each sheet.
 * AddGridMenuItems builds the panel, docks it into the browser's grid layout, paints gradient
 * bitmaps onto the buttons and subscribes to the grid's SelectionChanged event, so it has to run
 * before any button-state logic matters. Each selection change runs SetGridContext, which enables
 * or greys out buttons through EnableButton, using the bitmaps kept in the private fields. Sheet
 * creation runs inside a Revit sub-transaction that is committed or rolled back depending on the
 * dialog result. Both creation and renaming close the hosting FormManageSheeets with a Reset exit
 * code once something has changed.
 */
using Autodesk.Revit.DB;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Global;
using GalvoLio.Revit.Extentions.Common;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.SmartSheets.Classes;
using GalvoLio.Utilities;
using GalvoLio.Utilities.Comparers;
using GalvoLio.Utilities.Extensions;
using Tallenex.Mui;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Forms
{
    /// <summary>
    /// Element browser extended with sheet management controls
    /// </summary>
    public class ElementBrowserSS : ElementBrowser
    {
        #region Fields

        /// <summary>Components</summary>
        private ToolTip toolTipCreateNewSheets;
        private ToolTip toolTipDuplicateSheet;
        private ToolTip toolTipRenameByView;
        private ToolTip toolTipUpdateSheetsScaleParameters;
        /// <summary>
        /// Root panel with three auto-sized rows (selected sheet, sheet actions, scale action)
        /// followed by a filler row; AddGridMenuItems inserts it into column 1 of the browser's
        /// grid layout table.
        /// </summary>
        private TableLayoutPanel tableLayoutPanelSheetsManagment;
        private TableLayoutPanel tableLayoutPanelSheetName;
        private TableLayoutPanel tableLayoutPanelManage;
        private TableLayoutPanel tableLayoutPanelManageScale;
        private GroupBox groupBoxManageScale;
        private GroupBox groupBoxManageSheets;
        private GroupBox groupBoxSelectedSheet;
        private Label labelSheetName;
        private Button buttonUpdateSheetsScaleParameters;
        private Button buttonRenameByView;
        private Button buttonCreateNewSheets;
        private Button buttonDuplicateSheet;

        /// <summary>
        /// Gradient faces shared by the buttons. Each button's normal bitmap is also stored in its
        /// Tag, so EnableButton can restore it after the button has shown the disabled face.
        /// </summary>
        private Bitmap _bmpGreen;
        private Bitmap _bmpGreenHover;
        private Bitmap _bmpBlue;
        private Bitmap _bmpBlueHover;
        private Bitmap _bmpOrange;
        private Bitmap _bmpOrangeHover;
        /// <summary>
        /// Flat grey face for disabled buttons. While it is null (bitmap creation failed, or
        /// AddGridMenuItems has not run yet), EnableButton does nothing at all, not even toggling
        /// Enabled.
        /// </summary>
        private Bitmap _bmpDisabled;

        #endregion
    #region Methods
        /// <summary>
        /// Установка контекста datagrid view
        /// </summary>
        private void SetGridContext()
        {

            // Create and duplicate need exactly one selected element. With zero or several
            // selected, both buttons are disabled and the sheet-name label is cleared.
            var selectedElements = GetSelectedElementInfoCSs();
            if (selectedElements.Count == 1)
            {
                EnableButton(true, ref buttonCreateNewSheets);
                EnableButton(true, ref buttonDuplicateSheet);
                // For a single selection, the label shows that element's SHEET_NAME parameter
                // value as text.
                labelSheetName.Text = selectedElements.ElementAt(0).Element
                                 .GetParameterValueString(BuiltInParameter.SHEET_NAME);
            }
            else
            {
                EnableButton(false, ref buttonCreateNewSheets);
                EnableButton(false, ref buttonDuplicateSheet);
                labelSheetName.Text = "";
            }

            // The scale button starts disabled and is re-enabled only when exactly one editable
            // grid column is selected and the loop below finds a suitable parameter on the
            // selected elements.
            EnableButton(false, ref buttonUpdateSheetsScaleParameters);
            var selectedColumns = GetSelectedColumns();
            if (selectedColumns.Count == 1 && !GetSelectedColumns()[0].ReadOnly)
            {
                bool buttonEnabled = true;

                // The selected column's Name is used as the parameter name looked up on each
                // selected element.
                var scaleParameterName = selectedColumns[0].Name;

                // buttonEnabled is reset to false before each element and set back to true only by
                // a matching parameter, so the first element without one ends the loop with the
                // button disabled. With no selected elements the loop never runs and buttonEnabled
                // stays true.
                foreach (var item in selectedElements)
                {
                    if (buttonEnabled == false)
                    {
                        break;
                    }

                    buttonEnabled = false;
                    // An exception while reading the parameter is swallowed and counts as no
                    // match, which leaves the button disabled.
                    try
                    {
                        var parameter = item.Element.GetParameter(scaleParameterName);
                        // Only a writable parameter with String storage qualifies, because the
                        // scale value produced by UpdateScaleParameters is text such as "1:100,
                        // 1:50".
                        if (parameter != null && parameter.StorageType == StorageType.String && parameter.IsReadOnly == false)
                        {
                            buttonEnabled = true;
                        }
                    }
                    catch
                    {

                    }
                }

                if (buttonEnabled)
                {
                    EnableButton(true, ref buttonUpdateSheetsScaleParameters);
                }

            }


            // This runs after the enable logic above, so for a single selected sheet it can switch
            // the duplicate button back off.
            var sel = selectedElements.ToList();
            if (sel.Count == 1)
            {

                // A sheet holding any view tied to an assembly instance keeps the duplicate button
                // disabled; the first such view ends the scan.
                if (sel[0].Element is ViewSheet viewSheet)
                {
                    var views = SheetManager.GetViewsOnSheet(viewSheet);
                    foreach (View view in views)
                    {
                        // Ids are compared through IntOrLong values; a view with no assembly
                        // carries InvalidElementId and does not match.
                        if (view.AssociatedAssemblyInstanceId.IntOrLong() != ElementId.InvalidElementId.IntOrLong())
                        {
                            EnableButton(false, ref buttonDuplicateSheet);
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        ///     <para>
        ///         Переименовывает листы по имени основного вида на листе.
        ///     </para>
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void buttonRenameByView_Click(object sender, EventArgs e)
        {
            // Failures are collected as localized messages and shown together in one log window
            // after the loop, so one bad sheet does not stop the others from being renamed.
            var exceptionMessages = new List<string>();
            // A null or empty selection skips the whole loop and goes straight to the reporting
            // and reload steps, which then do nothing.
            var sheetInfoCs = GetSelectedElementInfoCSList();
            var renamedSheets = new List<ViewSheet>();
            if (sheetInfoCs != null && sheetInfoCs.Count > 0)
            {               
                // Selected elements that are not a ViewSheet are skipped without a message. Any
                // exception outside the inner handlers is swallowed by the outer empty catch.
                foreach (var elementInfoCs in sheetInfoCs)
                {
                    try
                    {
                        if (elementInfoCs.Element is ViewSheet sheetObject)
                        {
                            // The views come from SheetManager.GetViewsOnSheet. A null or empty
                            // result is reported by the else branch at the end of this block.
                            var views = SheetManager.GetViewsOnSheet(sheetObject);
                            if (views != null && views.Count > 0)
                            {
                                // With exactly one view, the name comes from that view: its
                                // VIEW_DESCRIPTION when the view is marked as title on sheet and
                                // the value is not blank, otherwise the view name. For example, a
                                // view named "Level 1" that is flagged and has the description
                                // "Ground Floor" renames the sheet "Ground Floor"; without the
                                // flag the sheet becomes "Level 1".
                                if (views.Count == 1)
                                {
                                    try
                                    {
                                        //Приоритет назначаем имени заголовка на листе
                                        // получаем значение параметра из вида
                                        foreach (var view in views)
                                        {
                                            // nameFromTitle stays empty unless the title-on-sheet
                                            // check passes, so the view name is the default.
                                            string nameFromTitle = string.Empty;
                                            if (IsViewSetAsTitleOnSheet(view))
                                            {
                                                nameFromTitle = view.GetParameterValueString(BuiltInParameter.VIEW_DESCRIPTION);
                                            }

                                            string sValue = view.Name;
                                            if (!string.IsNullOrWhiteSpace(nameFromTitle))
                                            {
                                                sValue = nameFromTitle;
                                            }

                                            // A name that fails StringUtils.CheckForValidName is
                                            // reported with the sheet's current name and the
                                            // rejected value, and the sheet is left unchanged.
                                            if (!StringUtils.CheckForValidName(sValue))
                                            {
                                                exceptionMessages.Add(string.Format(Localization.GetString("messageSheetNameRenameInvalidSymbols"), sheetObject.Name, sValue));
                                                break;
                                            }

                                            // присваиваем параметру листа
                                            sheetObject.Name = sValue;
                                            // Assigning Name changes the Revit document, which
                                            // Revit accepts only inside an open transaction. Any
                                            // exception from the assignment goes to the catch
                                            // below and is reported with the sheet name.
                                            // renamedSheets later decides whether the form
                                            // reloads.
                                            renamedSheets.Add(sheetObject);
                                            // The loop exits after the first view; it serves only
                                            // to take the single element of the list.
                                            break;
                                        }
                                    }
                                    catch (Exception exception)
                                    {
                                        // The message format receives the sheet's name and the
                                        // exception text.
                                        exceptionMessages.Add(string.Format(Localization.GetString("messageSheetNameRenameError"), sheetObject.Name, exception.Message));
                                    }
                                }
                                else if (views.Count > 1)
                                {
                                    // проверяем, если есть на листе вид с установленным флагом - присваиваем его имя
                                    // если нет - ищем основной вид
                                    try
                                    {                                        
                                        // нашли флаг в виде для присваивания имени листу
                                        string nameFromTitle = "";
                                        // With several views the order of preference is: a
                                        // title-on-sheet view with a non-blank VIEW_DESCRIPTION,
                                        // then the first valid view flagged as main view, then the
                                        // valid view that sorts first by name.
                                        View view = null;

                                        //Получаем вид, если он есть помеченный параметром - Заголовок на листе
                                        if (views.Any(v => IsViewSetAsTitleOnSheet(v)))
                                        {
                                            // Title candidates must also have a non-blank view
                                            // name that passes CheckForValidName, even though the
                                            // sheet name will be taken from the description rather
                                            // than from the view name.
                                            var titleViews = views.Where(v => v is not null && !string.IsNullOrWhiteSpace(v.Name) && IsViewSetAsTitleOnSheet(v) && StringUtils.CheckForValidName(v.Name)).
                                                Select(v => v);

                                            if (titleViews is not null && titleViews.Count() > 0)
                                            {
                                                // Among the candidates, the first with a non-blank
                                                // description wins. If none has one, view stays null
                                                // and the main-view search below runs.
                                                view = titleViews.Where(x => !string.IsNullOrWhiteSpace(x.GetParameterValueString(BuiltInParameter.VIEW_DESCRIPTION))).
                                                    Select(x => x).FirstOrDefault();

                                                if (view is not null)
                                                {
                                                    nameFromTitle = view.GetParameterValueString(BuiltInParameter.VIEW_DESCRIPTION);
                                                }
                                            }
                                        }

                                        //Если вид с заголовком на листе не найден, то ищем основной вид
                                        //и сбрасываем отметку основного вида у остальных видов
                                        if (view is null || string.IsNullOrWhiteSpace(nameFromTitle))
                                        {
                                            // Reached when no usable title view was found. This
                                            // picks the first view whose main-view flag is set and
                                            // whose name is valid.
                                            view = views.Where(v => v is not null && !string.IsNullOrWhiteSpace(v.Name) &&
                                            IsMainView(v) && StringUtils.CheckForValidName(v.Name)).
                                                Select(v => v).FirstOrDefault<View>();

                                            if (view is not null && views.Count > 1)
                                            {
                                                // Once a main view is chosen, the flag is cleared on
                                                // every other view on the sheet, so only one view
                                                // stays marked. An exception while clearing abandons
                                                // this sheet through the catch below, and no rename
                                                // happens.
                                                ResetOtherViewMainViewParameterIfNeeded(views, view);
                                            }
                                        }

                                        // Fallback when neither flag gives a view: every view with
                                        // a non-blank valid name is a candidate.
                                        if (view is null)
                                        {
                                            // Иначе берём первый допустимый вид по имени
                                            var availableViews = views.Where(v => v is not null && !string.IsNullOrWhiteSpace(v.Name) &&
                                                 StringUtils.CheckForValidName(v.Name)).Select(v => v);

                                            if (availableViews is not null && availableViews.Count() > 0)
                                            {
                                                // Candidates are ordered by name with
                                                // AlphanumComparatorIvariantCultureInfo, and the
                                                // first one becomes the source of the sheet name.
                                                view = availableViews.OrderBy(x => x.Name, new AlphanumComparatorIvariantCultureInfo<string>()).FirstOrDefault();
                                            }
                                        }

                                        // присваиваем параметру листа
                                        if (view is not null)
                                        {                                            
                                            // nameFromTitle is non-blank only when the title-view
                                            // path succeeded, so main-view and fallback picks
                                            // always use the view's own name.
                                            string sValue = view.Name;
                                            if (!string.IsNullOrWhiteSpace(nameFromTitle))
                                            {
                                                sValue = nameFromTitle;
                                            }

                                            // The chosen value is checked again here, because a
                                            // title description has not yet passed
                                            // CheckForValidName.
                                            if (!StringUtils.CheckForValidName(sValue))
                                            {
                                                exceptionMessages.Add(string.Format(Localization.GetString("messageSheetNameRenameInvalidSymbols"), sheetObject.Name, sValue));
                                            }
                                            else
                                            {
                                                sheetObject.Name = sValue;
                                                renamedSheets.Add(sheetObject);
                                            }
                                            
                                        }
                                        else
                                        {
                                            // No view with a usable name was found, so the sheet
                                            // keeps its name and the message says so.
                                            exceptionMessages.Add(string.Format(Localization.GetString("messageSheetDoesNotContainAnyValidViewName"), sheetObject.Name));
                                        }
                                    }
                                    catch (Exception exception)
                                    {
                                        // Errors from any step in the multi-view path, including
                                        // parameter resets, are reported with the sheet's current
                                        // name.
                                        exceptionMessages.Add(string.Format(Localization.GetString("messageSheetNameRenameError"), sheetObject.Name, exception.Message));
                                    }
                                }
                            }
                            else
                            {
                                // A sheet with no views (a null or empty list) is reported and
                                // left unchanged.
                                exceptionMessages.Add(string.Format(Localization.GetString("messageSheetDoesNotContainAnyView"), sheetObject.Name));
                            }
                        }
                    }
                    catch { }
                }
            }

            // вывод сообщения о неудачных вариантах переименования
            if (exceptionMessages is not null && exceptionMessages.Count > 0)
            {
                // The logger is set up, filled and disposed entirely within this block; blank
                // messages are skipped before writing.
                LoggerByDataTable.Init(false, false, false);
                foreach (string message in exceptionMessages)
                {
                    if (!string.IsNullOrWhiteSpace(message))
                    {
                        LoggerByDataTable.WriteLine(message);
                    }
                }
                GalvoLio.Revit.Extentions.Common.LoggerByDataTable.Show(true);
                LoggerByDataTable.Dispose();
            }

            // The form reloads only when at least one sheet was renamed. It is closed with
            // FormExitCodes.Reset, and nothing happens if this control is not hosted in a
            // FormManageSheeets.
            if (renamedSheets.Count > 0)
            {
                // перезагрузка формы 
                if (FindForm() is FormManageSheeets Form)
                {
                    Form.ExitCode = FormExitCodes.Reset;
                    Form.Close();
                }
            }
        }

        /// <summary>
        ///     <para>
        ///         Проверка отметки
        ///     </para>
        /// </summary>
        /// <param name="v"></param>
        /// <returns></returns>
        public static bool IsViewSetAsTitleOnSheet(View v)
        {
            // Returns true only when the view has the parameter named
            // GlobalConstantsSS.ParameterName_Title_on_Sheet, its data type is the Yes/No spec and
            // its integer value is 1. A missing parameter, any other type, or any exception during
            // the checks gives false.
            bool viewIsTitleOnSheet = false;

            try
            {
                // Получаем параметр отметки заголовка на листе
                var viewIsTitleOnParameter = v.GetParameter(GlobalConstantsSS.ParameterName_Title_on_Sheet);

                //Проверки
                if (viewIsTitleOnParameter is not null &&
                    viewIsTitleOnParameter.Definition.GetDataType() == Autodesk.Revit.DB.SpecTypeId.Boolean.YesNo &&
                    viewIsTitleOnParameter.AsInteger() == 1)
                {
                    viewIsTitleOnSheet = true;
                }            
            }
            catch { }

            return viewIsTitleOnSheet;
        }

        /// <summary>
        /// <para>
        /// Проверка, является ли вид на листе "Основным видом"
        /// </para>
        /// </summary>
        /// <param name="v"></param>
        /// <returns></returns>
        public static bool IsMainView(View v)
        {
            // Same rules as IsViewSetAsTitleOnSheet, applied to the parameter named
            // GlobalConstantsSS.ParameterName_MainView. A text or integer parameter that holds 1
            // does not count as a main-view flag.
            bool viewIsMainView = false;

            try
            {
                var MainViewParameter = v.GetParameter(GlobalConstantsSS.ParameterName_MainView);

                if (MainViewParameter is not null &&
                    MainViewParameter.Definition.GetDataType() == Autodesk.Revit.DB.SpecTypeId.Boolean.YesNo &&
                    MainViewParameter.AsInteger() == 1)
                {
                    viewIsMainView = true;
                }
            }
            catch { }
            

            return viewIsMainView;
        }

        /// <summary>
        ///     <para>
        ///         Сбрасывает параметр "Основной вид" для других видов на листе по отношению к переданному мэйнвиду.
        ///     </para>
        /// </summary>
        /// <param name="vs"></param>
        /// <param name="mainView"></param>
        private static void ResetOtherViewMainViewParameterIfNeeded(List<Autodesk.Revit.DB.View> vs, Autodesk.Revit.DB.View mainView)
        {
            // Views are matched to mainView by id value, so the main view keeps its flag. Every
            // other view whose Yes/No main-view parameter is 1 is set to 0 through
            // ParameterUtilsAc.SetParameterValue. Unlike the two checks above, exceptions are not
            // caught here and reach the rename handler's catch. Writing parameters needs an open
            // Revit transaction.
            foreach (var v in vs)
            {
                if (v.Id.IntOrLong() != mainView.Id.IntOrLong())
                {
                    var MainViewParameter = v.GetParameter(GlobalConstantsSS.ParameterName_MainView);

                    if (MainViewParameter is not null &&
                        MainViewParameter.Definition.GetDataType() == Autodesk.Revit.DB.SpecTypeId.Boolean.YesNo &&
                        MainViewParameter.AsInteger() == 1)
                    {
                        ParameterUtilsAc.SetParameterValue(MainViewParameter, 0);
                    }
                }
            }
        }

        /// <summary>
        /// Uses the single selected column's name as the target cell column and rewrites that cell
        /// in every selected row. It calls the row overload, which sets the grid cell value rather
        /// than the sheet parameter. With zero or several selected columns, nothing happens.
        /// </summary>
        private void buttonUpdateSheetsScaleParameters_Click(object sender, EventArgs e)
        {
            var selectedColumns = GetSelectedColumns();
            if (selectedColumns.Count == 1)
            {
                var scaleParameterName = selectedColumns[0].Name;
                var views = GetSelectedRows();
                foreach (var view in views)
                {
                    // Each row is handled independently; an exception from one row stops the loop,
                    // since nothing here catches it.
                    UpdateScaleParameters(view, scaleParameterName);
                }

            }
        }

        /// <summary>
        /// Updates the scale value in a grid row from the views on its sheet
        /// </summary>
        /// <param name="row"></param>
        /// <param name="ScaleName"></param>
        private static void UpdateScaleParameters(DataGridViewRow row, string ScaleName)
        {
            // The sheet is read from the cell named GlobalConstantsSS.ColumnName_AGAElementHid,
            // which must hold an ElementInfoCS whose Element is a ViewSheet.
            string sValue = "";
            ViewSheet sheetObject = (row.Cells[GlobalConstantsSS.ColumnName_AGAElementHid].Value as ElementInfoCS).Element as ViewSheet;
            List<Autodesk.Revit.DB.View> views = ViewUtils.GetViewsOnSheet(sheetObject).Cast<View>().ToList();

            // Scales of 1 or less are dropped; the rest are sorted largest first and
            // de-duplicated. For example, views at scales 100, 50, 100 and 1 yield 100 and then
            // 50.
            var viewScales = views.Where(view => view.Scale > 1).OrderByDescending(view => view.Scale).Select(view => view.Scale).Distinct();
            foreach (int viewScale in viewScales)
            {
                var viewScaleString = GetScaleString(viewScale);
                var viewPrintScaleString = GetScaleString(viewScale * 2);
                // The separator goes before every value except the first, so an empty sValue marks
                // the first pass. With 100 and 50 the result is "1:100, 1:50".
                if (!string.IsNullOrEmpty(sValue))
                {
                    sValue += ", ";
                }
                sValue += viewScaleString;
            }

            // A sheet with no view scale above 1 gets an empty string in the cell.
            row.Cells[ScaleName].Value = sValue;
        }

        /// <summary>
        /// Builds the same "1:N" text as the row overload, but writes it directly to the sheet's
        /// parameter with that name, so it needs an open Revit transaction.
        /// </summary>
        private static void UpdateScaleParameters(ViewSheet sheetObject, string ScaleName)
        {
            string sValue = "";
            List<Autodesk.Revit.DB.View> views = ViewUtils.GetViewsOnSheet(sheetObject).Cast<View>().ToList();

            var viewScales = views.Where(view => view.Scale > 1).OrderByDescending(view => view.Scale).Select(view => view.Scale).Distinct();
            foreach (int viewScale in viewScales)
            {
                var viewScaleString = GetScaleString(viewScale);
                var viewPrintScaleString = GetScaleString(viewScale * 2);
                if (!string.IsNullOrEmpty(sValue))
                {
                    sValue += ", ";
                }
                sValue += viewScaleString;
            }

            // The parameter is looked up by name on the sheet and set to the joined string.
            sheetObject.GetParameter(ScaleName).Set(sValue);
        }

        /// <summary>
        /// Formats a view scale as a ratio string; 100 becomes "1:100" and 25 becomes "1:25".
        /// </summary>
        private static string GetScaleString(int scale)
        {
            return "1:" + scale.ToString();
        }

        private void buttonCreateNewSheets_Click(object sender, EventArgs e)
        {
            // AllViews mode goes through SheetManager.CreateNewSheets; every other mode goes
            // through SheetManager.CreateSheets.
            CreateSheets(SheetManager.SheetsCreationMode.AllViews);
        }

        private void miCreateSheetsByLevels_Click(object sender, EventArgs e)
        {
            // LevelPlans mode, passed through the same sub-transaction and logging wrapper as the
            // buttons.
            CreateSheets(SheetManager.SheetsCreationMode.LevelPlans);
        }

        private void buttonDuplicateSheet_Click(object sender, EventArgs e)
        {
            // The duplicate button maps to BuildingViews mode, which SetGridContext allows only
            // for a single selection without assembly views.
            CreateSheets(SheetManager.SheetsCreationMode.BuildingViews);
        }

        /// <summary>
        /// Runs a SheetManager operation inside a SubTransaction on the active document. An OK
        /// result shows the log, commits, regenerates and reloads the form; any other result
        /// discards the log and rolls back. A SubTransaction can only start while a Transaction is
        /// open on that document, so this needs an outer transaction.
        /// </summary>
        private void CreateSheets(SheetManager.SheetsCreationMode mode)
        {
            // logger
            LoggerByDataTable.Init(false, false, false);
            // Silent and Logging are static switches on SheetManager. Both result paths below
            // reset them to false.
            SheetManager.Silent = true;
            SheetManager.Logging = true;

            // create sub transaction to avoid sheets origin shift
            SubTransaction sub = new SubTransaction(uiApp.ActiveUIDocument.Document);
            sub.Start();
                        
            // Cancel is the default, so anything other than an explicit OK from the SheetManager
            // call leads to rollback.
            DialogResult res = DialogResult.Cancel;

            if (mode == SheetManager.SheetsCreationMode.AllViews)
            {
                res = SheetManager.CreateNewSheets(this);

            }
            else
            {
                res = SheetManager.CreateSheets(mode, this);
            }

            // On success the log window is shown and disposed before the commit, then Regenerate
            // updates the document after the committed changes.
            if (res == DialogResult.OK)
            {
                // show logger
                LoggerByDataTable.Show(true);
                LoggerByDataTable.Dispose();

                SheetManager.Silent = false;
                SheetManager.Logging = false;

                sub.Commit();
                uiApp.ActiveUIDocument.Document.Regenerate();

                // перезагрузка формы 
                if (FindForm() is FormManageSheeets Form)
                {
                    Form.ExitCode = FormExitCodes.Reset;
                    Form.Close();
                }
            }
            else
            {
                LoggerByDataTable.Dispose();

                SheetManager.Silent = false;
                SheetManager.Logging = false;

                // Rollback discards everything the SheetManager call created during the
                // unsuccessful run.
                sub.RollBack();
            }
        }

        /// <summary>
        /// Builds the sheet panel in designer style: controls are created, container layouts are
        /// suspended while properties are set, then resumed before the panel is inserted into the
        /// browser. It must be called once, after the base browser's grid exists; calling it again
        /// creates a second panel and a second SelectionChanged subscription.
        /// </summary>
        public void AddGridMenuItems()

        {
            this.tableLayoutPanelSheetsManagment = new TableLayoutPanel();
            this.tableLayoutPanelSheetName = new TableLayoutPanel();
            this.tableLayoutPanelManageScale = new TableLayoutPanel();
            this.tableLayoutPanelManage = new TableLayoutPanel();
            this.groupBoxSelectedSheet = new GroupBox();
            this.groupBoxManageSheets = new GroupBox();
            this.groupBoxManageScale = new GroupBox();
            this.labelSheetName = new Label();
            this.buttonRenameByView = new Button();
            this.buttonUpdateSheetsScaleParameters = new Button();
            this.buttonCreateNewSheets = new Button();
            this.buttonDuplicateSheet = new Button();
            this.labelSheetName = new Label();
            this.toolTipCreateNewSheets = new ToolTip();
            this.toolTipDuplicateSheet = new ToolTip();
            this.toolTipRenameByView = new ToolTip();
            this.toolTipUpdateSheetsScaleParameters = new ToolTip();

            // Suspending every container stops WinForms from re-laying out after each property
            // change. Each is matched by ResumeLayout(false) and PerformLayout at the end.
            this.tableLayoutPanelSheetsManagment.SuspendLayout();
            this.tableLayoutPanelSheetName.SuspendLayout();
            this.tableLayoutPanelManageScale.SuspendLayout();
            this.tableLayoutPanelManage.SuspendLayout();
            this.groupBoxSelectedSheet.SuspendLayout();
            this.groupBoxManageSheets.SuspendLayout();
            this.groupBoxManageScale.SuspendLayout();
            //
            // tableLayoutPanelSheetsManagment
            // 
            this.tableLayoutPanelSheetsManagment.AutoSize = true;
            this.tableLayoutPanelSheetsManagment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelSheetsManagment.ColumnCount = 1;
            this.tableLayoutPanelSheetsManagment.ColumnStyles.Add(new ColumnStyle());
            this.tableLayoutPanelSheetsManagment.Dock = DockStyle.Fill;
            // The three group boxes fill rows 0, 1 and 2 of the single column.
            this.tableLayoutPanelSheetsManagment.Controls.Add(groupBoxSelectedSheet, 0, 0);
            this.tableLayoutPanelSheetsManagment.Controls.Add(groupBoxManageSheets, 0, 1);
            this.tableLayoutPanelSheetsManagment.Controls.Add(groupBoxManageScale, 0, 2);
            this.tableLayoutPanelSheetsManagment.Location = new System.Drawing.Point(138, 192);
            this.tableLayoutPanelSheetsManagment.Margin = new System.Windows.Forms.Padding(3, 0, 0, 3);
            this.tableLayoutPanelSheetsManagment.Name = "tableLayoutPanelSheetsManagment";
            this.tableLayoutPanelSheetsManagment.RowCount = 4;
            this.tableLayoutPanelSheetsManagment.RowStyles.Add(new RowStyle());
            this.tableLayoutPanelSheetsManagment.RowStyles.Add(new RowStyle());
            this.tableLayoutPanelSheetsManagment.RowStyles.Add(new RowStyle());
            // The fourth row takes the remaining 100% of the height, so the three auto-sized group
            // boxes stay packed at the top.
            this.tableLayoutPanelSheetsManagment.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tableLayoutPanelSheetsManagment.Size = new System.Drawing.Size(226, 175);
            this.tableLayoutPanelSheetsManagment.TabIndex = 0;
            // 
            // groupBoxSelectedSheet
            // 
            this.groupBoxSelectedSheet.AutoSize = true;
            this.groupBoxSelectedSheet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxSelectedSheet.Controls.Add(this.tableLayoutPanelSheetName);
            this.groupBoxSelectedSheet.Dock = DockStyle.Fill;
            this.groupBoxSelectedSheet.Location = new System.Drawing.Point(3, 0);
            this.groupBoxSelectedSheet.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.groupBoxSelectedSheet.Name = "groupBoxSelectedSheet";
            this.groupBoxSelectedSheet.Size = new System.Drawing.Size(487, 35);
            this.groupBoxSelectedSheet.TabIndex = 2;
            this.groupBoxSelectedSheet.TabStop = false;
            // Group box titles and button captions come from Localization keys, so their widths
            // depend on the active language.
            this.groupBoxSelectedSheet.Text = Localization.GetString("groupBoxSelectedSheet");
            // 
            // tableLayoutPanelSheetName
            // 
            this.tableLayoutPanelSheetName.AutoSize = true;
            this.tableLayoutPanelSheetName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelSheetName.ColumnCount = 1;
            this.tableLayoutPanelSheetName.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanelSheetName.Controls.Add(this.labelSheetName, 0, 0);
            this.tableLayoutPanelSheetName.Dock = DockStyle.Fill;
            this.tableLayoutPanelSheetName.Location = new System.Drawing.Point(3, 16);
            this.tableLayoutPanelSheetName.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.tableLayoutPanelSheetName.Name = "tableLayoutPanelSheetName";
            this.tableLayoutPanelSheetName.RowCount = 1;
            this.tableLayoutPanelSheetName.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelSheetName.Size = new System.Drawing.Size(481, 16);
            this.tableLayoutPanelSheetName.TabIndex = 0;
            // 
            // labelSheetName
            // 
            this.labelSheetName.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.labelSheetName.AutoSize = true;
            this.labelSheetName.Location = new System.Drawing.Point(3, 0);
            this.labelSheetName.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.labelSheetName.Name = "labelSheetName";
            this.labelSheetName.Size = new System.Drawing.Size(475, 13);
            this.labelSheetName.TabIndex = 0;
            this.labelSheetName.Text = "";
            // 
            // groupBoxManageSheets
            // 
            this.groupBoxManageSheets.AutoSize = true;
            this.groupBoxManageSheets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxManageSheets.Controls.Add(this.tableLayoutPanelManage);
            this.groupBoxManageSheets.Dock = DockStyle.Fill;
            this.groupBoxManageSheets.Location = new System.Drawing.Point(3, 95);
            this.groupBoxManageSheets.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.groupBoxManageSheets.Name = "groupBoxManageSheets";
            this.groupBoxManageSheets.Size = new System.Drawing.Size(220, 77);
            this.groupBoxManageSheets.TabIndex = 1;
            this.groupBoxManageSheets.TabStop = false;
            this.groupBoxManageSheets.Text = Localization.GetString("FormCreateSheeets");
            // 
            // tableLayoutPanelManage
            // 
            this.tableLayoutPanelManage.AutoSize = true;
            this.tableLayoutPanelManage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelManage.ColumnCount = 1;
            this.tableLayoutPanelManage.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanelManage.Controls.Add(this.buttonCreateNewSheets, 0, 0);
            // Create, duplicate and rename stack in rows 0, 1 and 2 of the inner table; the rename
            // button is not in the scale group.
            this.tableLayoutPanelManage.Controls.Add(this.buttonDuplicateSheet, 0, 1);
            this.tableLayoutPanelManage.Controls.Add(this.buttonRenameByView, 0, 2);
            this.tableLayoutPanelManage.Dock = DockStyle.Fill;
            this.tableLayoutPanelManage.Location = new System.Drawing.Point(3, 16);
            this.tableLayoutPanelManage.Name = "tableLayoutPanelPlace";
            this.tableLayoutPanelManage.RowCount = 3;
            this.tableLayoutPanelManage.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelManage.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelManage.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelManage.Size = new System.Drawing.Size(214, 58);
            this.tableLayoutPanelManage.TabIndex = 2;
            // 
            // buttonCreateNewSheets
            // 
            this.buttonCreateNewSheets.AutoSize = true;
            this.buttonCreateNewSheets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonCreateNewSheets.Dock = DockStyle.Fill;
            this.buttonCreateNewSheets.Location = new System.Drawing.Point(3, 32);
            this.buttonCreateNewSheets.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonCreateNewSheets.Name = "buttonCreateNewSheets";
            this.buttonCreateNewSheets.Size = new System.Drawing.Size(208, 23);
            this.buttonCreateNewSheets.TabIndex = 1;
            this.buttonCreateNewSheets.Text = Localization.GetString("miCreateNewSheets");
            this.buttonCreateNewSheets.UseVisualStyleBackColor = true;
            this.buttonCreateNewSheets.Click += new System.EventHandler(this.buttonCreateNewSheets_Click);
            // 
            // buttonDuplicateSheet
            // 
            this.buttonDuplicateSheet.AutoSize = true;
            this.buttonDuplicateSheet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonDuplicateSheet.Dock = DockStyle.Fill;
            this.buttonDuplicateSheet.Location = new System.Drawing.Point(3, 3);
            this.buttonDuplicateSheet.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonDuplicateSheet.Name = "buttonDuplicateSheet";
            this.buttonDuplicateSheet.Size = new System.Drawing.Size(208, 23);
            this.buttonDuplicateSheet.TabIndex = 0;
            this.buttonDuplicateSheet.Text = Localization.GetString("miDuplicateSheet");
            this.buttonDuplicateSheet.UseVisualStyleBackColor = true;
            this.buttonDuplicateSheet.Click += new System.EventHandler(this.buttonDuplicateSheet_Click);
            // 
            // buttonRenameByView
            // 
            this.buttonRenameByView.AutoSize = true;
            this.buttonRenameByView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonRenameByView.Dock = DockStyle.Fill;
            this.buttonRenameByView.Location = new System.Drawing.Point(3, 32);
            this.buttonRenameByView.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonRenameByView.Name = "buttonRenameByView";
            this.buttonRenameByView.Size = new System.Drawing.Size(208, 23);
            this.buttonRenameByView.TabIndex = 1;
            this.buttonRenameByView.Text = Localization.GetString("miRenameByView");
            this.buttonRenameByView.UseVisualStyleBackColor = true;
            this.buttonRenameByView.Click += new System.EventHandler(this.buttonRenameByView_Click);
            // 
            // groupBoxManageScale
            // 
            this.groupBoxManageScale.AutoSize = true;
            this.groupBoxManageScale.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBoxManageScale.Controls.Add(this.tableLayoutPanelManageScale);
            this.groupBoxManageScale.Dock = DockStyle.Fill;
            this.groupBoxManageScale.Location = new System.Drawing.Point(3, 3);
            // The larger top margin of 12 sets the scale group apart from the sheet actions above
            // it.
            this.groupBoxManageScale.Margin = new System.Windows.Forms.Padding(3, 12, 3, 3);
            this.groupBoxManageScale.Name = "groupBoxManageScale";
            this.groupBoxManageScale.Size = new System.Drawing.Size(220, 77);
            this.groupBoxManageScale.TabIndex = 0;
            this.groupBoxManageScale.TabStop = false;
            this.groupBoxManageScale.Text = Localization.GetString("groupBoxManageScale");
            // 
            // tableLayoutPanelManageScale
            // 
            this.tableLayoutPanelManageScale.AutoSize = true;
            this.tableLayoutPanelManageScale.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanelManageScale.ColumnCount = 1;
            this.tableLayoutPanelManageScale.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            // The scale group holds one button, in a single-row table.
            this.tableLayoutPanelManageScale.Controls.Add(this.buttonUpdateSheetsScaleParameters, 0, 0);
            this.tableLayoutPanelManageScale.Dock = DockStyle.Fill;
            this.tableLayoutPanelManageScale.Location = new System.Drawing.Point(3, 16);
            this.tableLayoutPanelManageScale.Name = "tableLayoutPanelReplace";
            this.tableLayoutPanelManageScale.RowCount = 1;
            this.tableLayoutPanelManageScale.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanelManageScale.Size = new System.Drawing.Size(214, 58);
            this.tableLayoutPanelManageScale.TabIndex = 2;
            // 
            // buttonUpdateSheetsScaleParameters
            // 
            this.buttonUpdateSheetsScaleParameters.AutoSize = true;
            this.buttonUpdateSheetsScaleParameters.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonUpdateSheetsScaleParameters.Dock = DockStyle.Fill;
            this.buttonUpdateSheetsScaleParameters.Location = new System.Drawing.Point(3, 3);
            this.buttonUpdateSheetsScaleParameters.MinimumSize = new System.Drawing.Size(80, 23);
            this.buttonUpdateSheetsScaleParameters.Name = "buttonUpdateSheetsScaleParameters";
            this.buttonUpdateSheetsScaleParameters.Size = new System.Drawing.Size(208, 23);
            this.buttonUpdateSheetsScaleParameters.TabIndex = 0;
            this.buttonUpdateSheetsScaleParameters.Text = Localization.GetString("miUpdateSheetsScaleParameters");
            this.buttonUpdateSheetsScaleParameters.UseVisualStyleBackColor = true;
            this.buttonUpdateSheetsScaleParameters.Click += new System.EventHandler(this.buttonUpdateSheetsScaleParameters_Click);

            // 
            // toolTipCreateNewSheets
            // 
            this.toolTipCreateNewSheets.AutomaticDelay = 200;
            this.toolTipCreateNewSheets.AutoPopDelay = 10000;
            this.toolTipCreateNewSheets.InitialDelay = 200;
            this.toolTipCreateNewSheets.ReshowDelay = 40;
            this.toolTipCreateNewSheets.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            // 
            // toolTipDuplicateSheet
            // 
            this.toolTipDuplicateSheet.AutomaticDelay = 200;
            this.toolTipDuplicateSheet.AutoPopDelay = 10000;
            this.toolTipDuplicateSheet.InitialDelay = 200;
            this.toolTipDuplicateSheet.ReshowDelay = 40;
            this.toolTipDuplicateSheet.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            // 
            // toolTipRenameByView
            // 
            this.toolTipRenameByView.AutomaticDelay = 200;
            this.toolTipRenameByView.AutoPopDelay = 10000;
            this.toolTipRenameByView.InitialDelay = 200;
            this.toolTipRenameByView.ReshowDelay = 40;
            this.toolTipRenameByView.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            // 
            // toolTipUpdateSheetsScaleParameters
            // 
            this.toolTipUpdateSheetsScaleParameters.AutomaticDelay = 200;
            this.toolTipUpdateSheetsScaleParameters.AutoPopDelay = 10000;
            this.toolTipUpdateSheetsScaleParameters.InitialDelay = 200;
            this.toolTipUpdateSheetsScaleParameters.ReshowDelay = 40;
            this.toolTipUpdateSheetsScaleParameters.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info;

            // Layouts resume without an immediate layout pass, and then PerformLayout applies the
            // accumulated changes once per container.
            this.tableLayoutPanelSheetsManagment.ResumeLayout(false);
            this.tableLayoutPanelSheetsManagment.PerformLayout();
            this.tableLayoutPanelSheetName.ResumeLayout(false);
            this.tableLayoutPanelSheetName.PerformLayout();
            this.groupBoxSelectedSheet.ResumeLayout(false);
            this.groupBoxSelectedSheet.PerformLayout();
            this.groupBoxManageSheets.ResumeLayout(false);
            this.groupBoxManageSheets.PerformLayout();
            this.tableLayoutPanelManage.ResumeLayout(false);
            this.tableLayoutPanelManage.PerformLayout();
            this.groupBoxManageScale.ResumeLayout(false);
            this.groupBoxManageScale.PerformLayout();
            this.tableLayoutPanelManageScale.ResumeLayout(false);
            this.tableLayoutPanelManageScale.PerformLayout();

            
            // Places the panel in column 1, row 0 of the inherited browser's tableLayoutPanelGrid.
            bidBrowser.tableLayoutPanelGrid.Controls.Add(this.tableLayoutPanelSheetsManagment, 1, 0);

            // Each tooltip gets a localized title and a localized body text attached to its
            // button.
            toolTipCreateNewSheets.ToolTipTitle = Localization.GetString("miCreateNewSheets");
            toolTipCreateNewSheets.SetToolTip(buttonCreateNewSheets, Localization.GetString("toolTipDescriptionCreateNewSheets"));

            toolTipDuplicateSheet.ToolTipTitle = Localization.GetString("miDuplicateSheet");
            toolTipDuplicateSheet.SetToolTip(buttonDuplicateSheet, Localization.GetString("toolTipDescriptionDuplicateSheet"));

            toolTipRenameByView.ToolTipTitle = Localization.GetString("miRenameByViewToolTipTitle");
            toolTipRenameByView.SetToolTip(buttonRenameByView, Localization.GetString("toolTipDescriptionRenameByView"));

            toolTipUpdateSheetsScaleParameters.ToolTipTitle = Localization.GetString("miUpdateSheetsScaleParameters");
            toolTipUpdateSheetsScaleParameters.SetToolTip(buttonUpdateSheetsScaleParameters, Localization.GetString("toolTipDescriptionUpdateSheetsScaleParameters"));

            // Flat style with white text lets the gradient BackgroundImage act as the whole button
            // face.
            this.buttonCreateNewSheets.FlatStyle = FlatStyle.Flat;
            this.buttonCreateNewSheets.ForeColor = System.Drawing.Color.White;
            this.buttonDuplicateSheet.FlatStyle = FlatStyle.Flat;
            this.buttonDuplicateSheet.ForeColor = System.Drawing.Color.White;
            this.buttonRenameByView.FlatStyle = FlatStyle.Flat;
            this.buttonRenameByView.ForeColor = System.Drawing.Color.White;
            this.buttonUpdateSheetsScaleParameters.FlatStyle = FlatStyle.Flat;
            this.buttonUpdateSheetsScaleParameters.ForeColor = System.Drawing.Color.White;
            // The bitmaps are sized from the create button's Width and Height at this point and
            // reused for all four buttons.
            CreateBlueAndGreenBitmapsForButtons(buttonCreateNewSheets.Width, buttonCreateNewSheets.Height);
            // Without a disabled bitmap the buttons keep the flat style but get no background, Tag
            // or hover handlers, and EnableButton later leaves them untouched.
            if (_bmpDisabled != null)
            {
                if (_bmpGreen != null && _bmpGreenHover != null)
                {
                    this.buttonCreateNewSheets.BackgroundImage = _bmpGreen;
                    // Tag keeps the normal bitmap, so EnableButton can restore it after the
                    // disabled face.
                    this.buttonCreateNewSheets.Tag = _bmpGreen;
                    this.buttonCreateNewSheets.MouseHover += new EventHandler(buttonCreateNewSheets_MouseHover);
                    this.buttonCreateNewSheets.MouseLeave += new EventHandler(buttonCreateNewSheets_MouseLeave);
                }

                if (_bmpBlue != null && _bmpBlueHover != null)
                {
                    this.buttonDuplicateSheet.BackgroundImage = _bmpBlue;
                    this.buttonDuplicateSheet.Tag = _bmpBlue;
                    // The duplicate and scale buttons share the blue pair of bitmaps and the same
                    // hover behaviour.
                    this.buttonUpdateSheetsScaleParameters.BackgroundImage = _bmpBlue;
                    this.buttonUpdateSheetsScaleParameters.Tag = _bmpBlue;
                    this.buttonDuplicateSheet.MouseHover += new EventHandler(buttonDuplicateSheet_MouseHover);
                    this.buttonDuplicateSheet.MouseLeave += new EventHandler(buttonDuplicateSheet_MouseLeave);
                    this.buttonUpdateSheetsScaleParameters.MouseHover += new EventHandler(buttonUpdateSheetsScaleParameters_MouseHover);
                    this.buttonUpdateSheetsScaleParameters.MouseLeave += new EventHandler(buttonUpdateSheetsScaleParameters_MouseLeave);
                }

                if (_bmpOrange != null && _bmpOrangeHover != null)
                {
                    // The rename button uses the orange pair; SetGridContext does not change its
                    // enabled state.
                    this.buttonRenameByView.BackgroundImage = _bmpOrange;
                    this.buttonRenameByView.Tag = _bmpOrange;
                    this.buttonRenameByView.MouseHover += new EventHandler(buttonRenameByView_MouseHover);
                    this.buttonRenameByView.MouseLeave += new EventHandler(buttonRenameByView_MouseLeave);
                }
            }
            // events
            bidBrowser.dataGridView.SelectionChanged += DataGridView_SelectionChanged;
        }

        /// <summary>
        /// Событие Дата Грида
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void DataGridView_SelectionChanged(object sender, EventArgs e)
        {
            SetGridContext();
        }

        /// <summary>
        /// Draws seven bitmaps of the given size with vertical LinearGradientBrush fills, running
        /// from the first colour at the top to the second at the bottom. There are green, blue and
        /// orange pairs whose hover variant uses lighter endpoints, plus a flat light grey disabled
        /// image with equal endpoints. The Graphics objects and brushes are disposed by using
        /// blocks; the bitmaps stay in the fields.
        /// </summary>
        private void CreateBlueAndGreenBitmapsForButtons(int width, int height)
        {
            try
            {
                // A zero or negative width or height makes the Bitmap constructor throw, which
                // ends up in the catch below.
                _bmpGreen = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpGreen))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpGreen.Width, _bmpGreen.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(0, 180, 0), System.Drawing.Color.FromArgb(0, 80, 0), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }

                _bmpGreenHover = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpGreenHover))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpGreenHover.Width, _bmpGreenHover.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(0, 200, 0), System.Drawing.Color.FromArgb(0, 100, 0), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }

                _bmpBlue = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpBlue))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpBlue.Width, _bmpBlue.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(40, 140, 240), System.Drawing.Color.FromArgb(5, 40, 75), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }

                _bmpBlueHover = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpBlueHover))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpBlueHover.Width, _bmpBlueHover.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(60, 160, 250), System.Drawing.Color.FromArgb(25, 60, 95), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }

                _bmpOrange = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpOrange))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpOrange.Width, _bmpOrange.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(254, 140, 40), System.Drawing.Color.FromArgb(220, 100, 1), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }

                _bmpOrangeHover = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpOrangeHover))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpOrangeHover.Width, _bmpOrangeHover.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(254, 150, 70), System.Drawing.Color.FromArgb(254, 130, 30), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }

                // The disabled image is created last, so its presence is the signal that
                // AddGridMenuItems and EnableButton check.
                _bmpDisabled = new System.Drawing.Bitmap(width, height);
                using (var graphics = System.Drawing.Graphics.FromImage(_bmpDisabled))
                {
                    var rect = new System.Drawing.Rectangle(0, 0, _bmpDisabled.Width, _bmpDisabled.Height);

                    using (var br = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(224, 224, 224),
                        System.Drawing.Color.FromArgb(224, 224, 224), System.Drawing.Drawing2D.LinearGradientMode.Vertical))
                    {
                        graphics.FillRectangle(br, rect);
                    }
                }
            }
            catch
            {
                // On any failure the blue, green and disabled fields are set to null. With
                // _bmpDisabled null, AddGridMenuItems skips all background setup.
                _bmpBlue = null;
                _bmpBlueHover = null;
                _bmpGreen = null;
                _bmpGreenHover = null;
                _bmpDisabled = null;
            }
        }
        /// <summary>
        /// Sets Enabled and swaps the face. Enabling restores the bitmap stored in Tag with white
        /// text; disabling shows _bmpDisabled with grey text. A button without a Tag only has
        /// Enabled changed.
        /// </summary>
        private void EnableButton(bool enable, ref Button button)
        {
            if (_bmpDisabled != null && button != null)
            {
                button.Enabled = enable;

                if (button.Tag != null)
                {
                    if (enable)
                    {
                        if (button.Tag is Bitmap tagBitmap)
                        {
                            button.BackgroundImage = tagBitmap;
                            button.ForeColor = System.Drawing.Color.White;
                        }
                    }
                    else
                    {
                        button.BackgroundImage = _bmpDisabled;
                        button.ForeColor = System.Drawing.Color.FromArgb(195, 195, 195);
                    }
                }
            }
        }

        /// <summary>
        /// MouseHover fires after the pointer rests on the button, so the lighter green face
        /// appears after a short pause. A disabled button keeps its grey face, and the empty catch
        /// ignores any error from the swap.
        /// </summary>
        private void buttonCreateNewSheets_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonCreateNewSheets.Enabled)
                {
                    buttonCreateNewSheets.BackgroundImage = _bmpGreenHover;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Restores the normal green face when the pointer leaves, again only while the button is
        /// enabled.
        /// </summary>
        private void buttonCreateNewSheets_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonCreateNewSheets.Enabled)
                {
                    buttonCreateNewSheets.BackgroundImage = _bmpGreen;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// The lighter blue face is applied on hover only while the duplicate button is enabled.
        /// </summary>
        private void buttonDuplicateSheet_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonDuplicateSheet.Enabled)
                {
                    buttonDuplicateSheet.BackgroundImage = _bmpBlueHover;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Puts the normal blue face back on leave; a disabled button keeps the grey face set by
        /// EnableButton.
        /// </summary>
        private void buttonDuplicateSheet_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonDuplicateSheet.Enabled)
                {
                    buttonDuplicateSheet.BackgroundImage = _bmpBlue;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// The lighter orange face is applied on hover for the rename button, which SetGridContext
        /// leaves enabled.
        /// </summary>
        private void buttonRenameByView_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonRenameByView.Enabled)
                {
                    buttonRenameByView.BackgroundImage = _bmpOrangeHover;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Restores the normal orange face when the pointer leaves the rename button.
        /// </summary>
        private void buttonRenameByView_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonRenameByView.Enabled)
                {
                    buttonRenameByView.BackgroundImage = _bmpOrange;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// The scale button uses the same blue pair as the duplicate button; the hover face is
        /// applied only while it is enabled.
        /// </summary>
        private void buttonUpdateSheetsScaleParameters_MouseHover(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateSheetsScaleParameters.Enabled)
                {
                    buttonUpdateSheetsScaleParameters.BackgroundImage = _bmpBlueHover;
                }
            }
            catch
            {
            }
        }
        /// <summary>
        /// Restores the normal blue face on leave, so an enabled scale button never keeps the hover
        /// face.
        /// </summary>
        private void buttonUpdateSheetsScaleParameters_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (buttonUpdateSheetsScaleParameters.Enabled)
                {
                    buttonUpdateSheetsScaleParameters.BackgroundImage = _bmpBlue;
                }
            }
            catch
            {
            }
        }
        #endregion
    }
}
