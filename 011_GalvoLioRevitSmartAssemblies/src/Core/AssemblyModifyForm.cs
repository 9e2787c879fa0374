/*
 * Builds and customizes a grid form that lists the elements of one category for assembly work. It
 * opens the form in a modal or modeless way and routes the button actions through TaskExecutor.
 * The show methods load WorkshopRepository, set up a Runner in o with per-element hooks, and then
 * hide the unused tools. They also add a UCFloorManager whose six buttons read the current grid
 * selection. All state is static and shared. CollectAditionalAssembliesInfo attaches
 * AssemblyDataForMoifyForm to each row, and the cell formatting and button handlers then rely on
 * it. The repository must be loaded before the floor manager binds its combobox.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Windows.Media.Imaging;
using GalvoLio.Common.Excecutors.AppDomainBasedStatic;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Common.Controls.Modify2.Controllers.ModifyModlessFormControls;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.MainAssembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Manager;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.SmartAssemblies.Forms.Controls;
using GalvoLio.Utilities.Extensions;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using BuiltInParameter = Autodesk.Revit.DB.BuiltInParameter;
using Category = Autodesk.Revit.DB.Category;
using GalvoLio.Wpf.Controls.Converters;
using GalvoLio.Wpf.Styles;
using Tallenex.Mui;
using GalvoLio.Utilities;
using GalvoLio.Wpf.Controls;

namespace GalvoLio.Revit.SmartAssemblies.Core
{
    /// <summary>
    /// Because every member is static, the class tracks only one form at a time. A second show call
    /// finds the window by ModelessFormName and activates it instead of building another one.
    /// </summary>
    public static class AssemblyModifyForm
    {
        /// <summary>
        /// The show methods assign this string as the form's Name. FormUtilities finds the open
        /// window by it, both for repeat show calls and for UpdateWorkshopConfigs.
        /// </summary>
        public const string ModelessFormName = "MODIFY2_TEST_ASSEMBLIES";
        /// <summary>
        /// The repository for the active document is reloaded each time a form is built and by
        /// UpdateWorkshopConfigs. The floor manager binding, FillInfo and the create, edit and
        /// update-to handlers read it to resolve configuration names.
        /// </summary>
        public static AssemblyViewConfigRepository WorkshopRepository;
        public static Runner o;
        public static Transaction tr;
        /// <summary>
        /// AddFloorManagementButtons creates this control and adds it to the form. Its
        /// comboBoxCurrentWTC supplies the configuration name that the create and update-to
        /// handlers use.
        /// </summary>
        public static UCFloorManager ucFloorManager;
        /// <summary>
        /// ShowModifyAssemblies stores this only on the modal path. ShowModal appends it to the
        /// form caption.
        /// </summary>
        private static string Title;
        /// <summary>
        /// ShowModifyAssemblies stores this only on the modal path. It is passed to UCFloorManager
        /// and, when false, turns on the empty-Mark highlighting in cell formatting.
        /// </summary>
        private static bool IsUpdate;
        /// <summary>
        /// This flag selects the path in ShowModifyAssemblies. With its default of false, the modal
        /// path is taken.
        /// </summary>
        public static bool MODIFY_ASEMBLIES_IS_MODELESS = false;
        /// <summary>
        /// Refreshes an already open form after configurations change. It reloads the repository
        /// for the active document, invokes the form's buttonAdjustView_Click handler directly, and
        /// rebinds the floor manager combobox. If the form is not open, nothing happens, and any
        /// exception is swallowed.
        /// </summary>
        public static void UpdateWorkshopConfigs()
        {
            try
            {
                if (FormUtilities.IsFormOpen(ModelessFormName))
                {
                    WorkshopRepository = AssemblyViewConfigRepository.GetRepository(o.uiApp.ActiveUIDocument.Document);
                    // The handler is called with null sender and args, so it must not depend on
                    // them. The button itself is hidden, so this direct call is one way it runs.
                    o.modifyFormBimTreeModless.buttonAdjustView_Click(null, null);
                    ucFloorManager.BindWTCTypesToCombobox(WorkshopRepository);
                }
            }
            catch
            {
            }
        }
        /// <summary>
        /// Dispatches to the modal or the modeless builder and returns whichever result that
        /// builder produces. Only the modeless builder receives documentParametersProvider.
        /// </summary>
        public static Result ShowModifyAssemblies(bool isUpdate, Category cat, string title, string formTitle, UIApplication uiApp, Transaction transaction, ISmartDimensionsAvailableParameterFilters documentParametersProvider)
        {
            Result r = Result.Failed;
            if (MODIFY_ASEMBLIES_IS_MODELESS)
            {
                r = ShowModifyAssembliesModeless(isUpdate, cat, title, formTitle, uiApp, transaction, documentParametersProvider);
            }
            else
            {
                // These values must be stored before the modal builder runs. ShowModal runs later
                // through BeforeShowModal and cannot receive these arguments.
                Title = title;
                IsUpdate = isUpdate;
                r = ShowModifyAssembliesModal(isUpdate,cat,title,formTitle,uiApp,transaction);
            }
            return r;
        }
        /// <summary>
        /// Builds the modeless form. It registers Runner.EnqueueTask with TaskExecutor and stores
        /// the transaction. If a form with ModelessFormName is already open, it only activates that
        /// form and returns Succeeded. Otherwise it configures a new Runner, lets it create the
        /// form, and customizes the form after ModifyElementsModless returns.
        /// </summary>
        public static Result ShowModifyAssembliesModeless(bool isUpdate, Category cat, string title,string formTitle,UIApplication uiApp, Transaction transaction, ISmartDimensionsAvailableParameterFilters documentParametersProvider)
        {
            // The executor is registered even when an existing form is only activated. The button
            // handlers later call TaskExecutor.ExecuteTaskModalOrModless.
            TaskExecutor.SetModellesTaskExecutor(Runner.EnqueueTask, "GalvoLio.Revit.Extentions.Modeless_Task_Executor");
            tr = transaction;
            // The lookup result is used only when the form is already open.
            var f = FormUtilities.GetFormOpen(ModelessFormName);
            if (FormUtilities.IsFormOpen(ModelessFormName))
            {
                FormUtilities.ActivateForm(f);
                return Result.Succeeded;
            }
            else
            {
                // The selection files for the category are placed in the application data folder
                // before the Runner is created.
                CopySelectedParametersFiles(cat);
                o = new Runner(uiApp, formTitle);
                ElementInfoControlerModify2 elementInfoController = new ElementInfoControlerModify2();
                WorkshopRepository = AssemblyViewConfigRepository.GetRepository(uiApp.ActiveUIDocument.Document);
                o.enableMultipleCategories = false;
                o.IncludeSharedParametersCreationMenuItem = false;
                // The per-element hooks are set here. CollectAditionalAssembliesInfo attaches
                // assembly data. The filter keeps, in update mode, only elements that carry
                // extended data, and otherwise only elements that FilterOutElementsCreateAssembly
                // accepts as candidates for a new assembly.
                o.CollectAdditionalInfoForElement = CollectAditionalAssembliesInfo;
                if (isUpdate)
                {
                    o.FilterElementFunction = FilterOutElements;
                }
                else
                {
                    o.FilterElementFunction = FilterOutElementsCreateAssembly;
                }
                // This formatter is added with += on a fresh Runner, so each form gets one
                // subscription.
                o.CellFormatting += DataGridView_CellFormattingRooms;
                // Only this single category id is passed, which matches enableMultipleCategories
                // being false.
                Result r =o.ModifyElementsModless(elementInfoController, "", new HashSet<long>() { cat.Id.IntOrLong() },
                    false);
                // Customization happens only when the call produced a form.
                if (o.modifyFormBimTreeModless != null)
                {
                    o.modifyFormBimTreeModless.ShowIcon = true;
                    // The converter is called with all-null arguments and its result is cast to
                    // BitmapImage. ConvertBitmapImageToBitmap16 turns it into a bitmap, and that
                    // bitmap's icon handle becomes the form icon.
                    BitmapImage i = (new MainWindowIconProvider().Convert(null, null, null, null) as BitmapImage);
                    System.Drawing.Bitmap b = i.ConvertBitmapImageToBitmap16();
                    o.modifyFormBimTreeModless.Icon = System.Drawing.Icon.FromHandle(b.GetHicon());
                    // Giving the form ModelessFormName is what lets IsFormOpen and GetFormOpen
                    // find this window on later calls.
                    o.modifyFormBimTreeModless.Name = ModelessFormName;
                    // The title is appended to the caption that the Runner built from formTitle.
                    o.modifyFormBimTreeModless.Text += title;
                    // The generic, draw-table and Excel export buttons are hidden because this
                    // form does not use them.
                    o.modifyFormBimTreeModless.elementBrowser.bidBrowser.GenericButton.Visible = false;
    
                    o.modifyFormBimTreeModless.elementBrowser.bidBrowser.buttonDrawTable.Visible = false;
                 
                    o.modifyFormBimTreeModless.elementBrowser.bidBrowser.buttonExport2Excel.Visible = false;
                    // The refresh button is relabelled but stays hidden. The floor manager actions
                    // still pass its click handler as a callback.
                    o.modifyFormBimTreeModless.buttonAdjustView.Text = Localization.GetString("buttonRefreshData");
                    o.modifyFormBimTreeModless.buttonAdjustView.Visible = false;
                    o.modifyFormBimTreeModless.buttonCancel.Text = Localization.GetString("buttonClose");
                    // The formula checkbox and the configuration control panel are hidden, so that
                    // part of the form shows no configuration controls.
                    o.modifyFormBimTreeModless.elementBrowser.FormMultiConfigurationController._checkBoxUpdateParametersByFormulas
                        .Visible = false;

                    o.modifyFormBimTreeModless.elementBrowser.FormMultiConfigurationController._tableLayoutPanelConfigurationControls
                        .Visible = false;

                    // This indexer needs the menuItemDeleteRows key to exist. Unlike in ShowModal,
                    // it is not wrapped in its own try.
                    o.modifyFormBimTreeModless.elementBrowser.bidBrowser.GridContextMenu.Items["menuItemDeleteRows"].Visible = false;
                    // When MODIFY2_TEST.height is zero, a default size of 1273 by 521 is applied.
                    // Otherwise the form keeps the size it already has.
                    if (MODIFY2_TEST.height == 0)
                    {
                        o.modifyFormBimTreeModless.Height = 521;
                        o.modifyFormBimTreeModless.Width = 1273;
                    }
                             
                    // This call must come after WorkshopRepository is loaded above, because it
                    // binds the configuration combobox from that repository.
                    AddFloorManagementButtons(o.modifyFormBimTreeModless.elementBrowser);
                    o.modifyFormBimTreeModless.FormClosing+= modifyFormModless_FormClosing;

                    // The read-only rules for the SDC and ASSEMBLY_CREATED columns are reapplied
                    // each time the grid is rebound.
                    o.modifyFormBimTreeModless.elementBrowser.bidBrowser.dataGridView.DataSourceChanged += dataGridView_DataSourceChanged;
                    // Column widths are auto-sized once when the form loads, with null and 25
                    // passed as the arguments.
                    o.modifyFormBimTreeModless.Load += (sender, args)=> o.modifyFormBimTreeModless.elementBrowser.bidBrowser.dataGridView.SetAutoColumnWidths(null,25);
                }
                return r;
            }
        }

        /// <summary>
        /// Follows the same setup as the modeless builder, but it registers no task executor and
        /// receives no parameters provider. Customization is deferred to ShowModal through
        /// BeforeShowModal, and the method returns whatever ModifyElementsModal returns.
        /// </summary>
        public static Result ShowModifyAssembliesModal(bool isUpdate, Category cat, string title, string formTitle, UIApplication uiApp, Transaction transaction)
        {
            // The open-form check uses the same name as the modeless path, so an open form of
            // either kind blocks creating a second one.
            tr = transaction;
            var f = FormUtilities.GetFormOpen(ModelessFormName);
            if (FormUtilities.IsFormOpen(ModelessFormName))
            {
                FormUtilities.ActivateForm(f);
                return Result.Succeeded;
            }
            else
            {
                CopySelectedParametersFiles(cat);
                o = new Runner(uiApp, formTitle);
                ElementInfoControlerModify2 elementInfoController = new ElementInfoControlerModify2();
                WorkshopRepository = AssemblyViewConfigRepository.GetRepository(uiApp.ActiveUIDocument.Document);
                o.enableMultipleCategories = false;
                o.IncludeSharedParametersCreationMenuItem = false;
                o.CollectAdditionalInfoForElement = CollectAditionalAssembliesInfo;
                if (isUpdate)
                {
                    o.FilterElementFunction = FilterOutElements;
                }
                else
                {
                    o.FilterElementFunction = FilterOutElementsCreateAssembly;
                }
                o.CellFormatting += DataGridView_CellFormattingRooms;
                // ModifyElementsModal hands the created form to ShowModal. That is the only place
                // the modal form gets its customization.
                o.BeforeShowModal = ShowModal;
               Result r = o.ModifyElementsModal(elementInfoController, "", new HashSet<long>() { cat.Id.IntOrLong() },
                    false);
                return r;
            }
        }

        /// <summary>
        /// Customizes the modal form before it is shown. It sets ModalFormAsModeless, the icon, the
        /// name and a caption built from the stored Title. It also hides unused tools, adds the
        /// floor manager, applies the default size, and subscribes the same closing, data-source
        /// and load handlers as the modeless path. An exception stops the remaining steps silently.
        /// </summary>
        public static void ShowModal(MODIFY2_TEST modifyFormBimTreeModless)
        {
            try
            {
                if (modifyFormBimTreeModless != null)
                {
                    modifyFormBimTreeModless.ModalFormAsModeless = true;
                    modifyFormBimTreeModless.ShowIcon = true;
                    BitmapImage i = (new MainWindowIconProvider().Convert(null, null, null, null) as BitmapImage);
                    System.Drawing.Bitmap b = i.ConvertBitmapImageToBitmap16();
                    modifyFormBimTreeModless.Icon = System.Drawing.Icon.FromHandle(b.GetHicon());
                    modifyFormBimTreeModless.Name = ModelessFormName;
                    modifyFormBimTreeModless.Text += Title;
                    modifyFormBimTreeModless.elementBrowser.bidBrowser.GenericButton.Visible = false;
                    modifyFormBimTreeModless.elementBrowser.bidBrowser.buttonDrawTable.Visible = false;
                    modifyFormBimTreeModless.elementBrowser.bidBrowser.buttonExport2Excel.Visible = false;
                    modifyFormBimTreeModless.buttonAdjustView.Text = Localization.GetString("buttonRefreshData");
                    modifyFormBimTreeModless.buttonAdjustView.Visible = false;
                    modifyFormBimTreeModless.buttonCancel.Text = Localization.GetString("buttonClose");
                    modifyFormBimTreeModless.elementBrowser.FormMultiConfigurationController._checkBoxUpdateParametersByFormulas
                        .Visible = false;
                    modifyFormBimTreeModless.elementBrowser.FormMultiConfigurationController._tableLayoutPanelConfigurationControls
                        .Visible = false;

                    modifyFormBimTreeModless.elementBrowser.bidBrowser.GridContextMenu.Items["menuItemDeleteRows"].Visible = false;
                    // These two menu items are hidden inside their own try. If either key is
                    // missing, the indexer yields null and the exception stops only this block, so
                    // the setup below still runs.
                    try
                    {
                        modifyFormBimTreeModless.elementBrowser.bidBrowser.GridContextMenu.Items["menuItemCopyValue"].Visible = false;
                        modifyFormBimTreeModless.elementBrowser.bidBrowser.GridContextMenu.Items["miCalculateValue"].Visible = false;
                    }
                    catch
                    {

                    }
                    AddFloorManagementButtons(modifyFormBimTreeModless.elementBrowser);
                    // A failure in Refresh is ignored so that the sizing and handler wiring that
                    // follow still happen.
                    try
                    {
                        modifyFormBimTreeModless.Refresh();
                    }
                    catch
                    {
                    }

                    if (MODIFY2_TEST.height == 0)
                    {
                        modifyFormBimTreeModless.Height = 521;
                        modifyFormBimTreeModless.Width = 1273;
                    }

                    // This setting goes through the form held by the Runner in o, not through the
                    // parameter. ShowModifyAssembliesModal assigns o before ModifyElementsModal
                    // calls back here.
                    o.modifyFormBimTreeModless.elementBrowser.TryToUseTransactionForChangeValue = true;

                    modifyFormBimTreeModless.FormClosing += modifyFormModless_FormClosing;

                    modifyFormBimTreeModless.elementBrowser.bidBrowser.dataGridView.DataSourceChanged += dataGridView_DataSourceChanged;
                    // The lambda captures the parameter, so the widths are applied to this form
                    // when it loads.
                    modifyFormBimTreeModless.Load += (sender, args) => modifyFormBimTreeModless.elementBrowser.bidBrowser.dataGridView.SetAutoColumnWidths(null,25);
                }
            }
            catch
            {
            }           
        }

        /// <summary>
        /// Makes the SDC and ASSEMBLY_CREATED columns read-only so their values cannot be typed
        /// into the grid. The SDC column also gets a localized tooltip. The method reads the grid
        /// through o rather than the sender, and any exception leaves the columns unchanged.
        /// </summary>
        private static void dataGridView_DataSourceChanged(object sender, EventArgs e)
        {
            try
            {
                foreach (DataGridViewColumn c in o.modifyFormBimTreeModless.elementBrowser.bidBrowser.dataGridView.Columns)
                {
                    if (c.Name == GLOBAL_SETTINGS.SDC)
                    {
                        c.ReadOnly = true;
                        c.ToolTipText = Localization.GetString("labelWDCType");
                    }
                    if (c.Name == GLOBAL_SETTINGS.ASSEMBLY_CREATED)
                    {
                        c.ReadOnly = true;
                    }
                }
            }
            catch { }           
        }

        /// <summary>
        /// Ensures the application data folder holds a grouping file and a parameter file for the
        /// category. Only the grouping file's existence is checked. If it is missing, both files
        /// are copied from the SelectionFilters library: the Assemblies templates for
        /// OST_Assemblies, the Wall Assembly templates for any other category. For example, a
        /// category named Walls gets grouping_sp_Walls.xml and sp_Walls.xml from the Wall Assembly
        /// templates.
        /// </summary>
        private static void CopySelectedParametersFiles(Category cat)
        {
            try
            {
                string currentVersionPath = AppDomainUtils.ApplicationData.GetApplicationDataAndToolFolder();
                if (!Directory.Exists(currentVersionPath))
                {
                    // The folder must exist before File.Copy can write into it.
                    Directory.CreateDirectory(currentVersionPath);
                }

                // File.Copy is called without overwrite, so it throws if a target already exists.
                // That can happen when sp_ is present but grouping_sp_ is not. The catch swallows
                // the exception, leaving the second copy undone.
                if (!File.Exists(Path.Combine(currentVersionPath, "grouping_sp_" + cat.Name + ".xml")))
                {
                    if (cat.Id.IntOrLong() == (long)BuiltInCategory.OST_Assemblies)
                    {
                        File.Copy(Path.Combine(AppDomainUtils.ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial(), "SelectionFilters", "sg_Assemblies.xml"), Path.Combine(currentVersionPath, "grouping_sp_" + cat.Name + ".xml"));
                        File.Copy(Path.Combine(AppDomainUtils.ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial(), "SelectionFilters", "sp_Assemblies.xml"), Path.Combine(currentVersionPath, "sp_" + cat.Name + ".xml"));
                    }
                    else
                    {
                        File.Copy(Path.Combine(AppDomainUtils.ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial(), "SelectionFilters", "sg_Wall Assembly.xml"), Path.Combine(currentVersionPath, "grouping_sp_" + cat.Name + ".xml"));
                        File.Copy(Path.Combine(AppDomainUtils.ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial(), "SelectionFilters", "sp_Wall Assembly.xml"), Path.Combine(currentVersionPath, "sp_" + cat.Name + ".xml"));
                    }
                }
             
            }
            catch { }
        }

        /// <summary>
        /// Attaches an AssemblyDataForMoifyForm to the row only when the element belongs to an
        /// assembly whose AssemblyInfo has a non-blank ConfigurationName. Otherwise AdditionalData
        /// is not set. The button handlers treat rows with data as configured assemblies and rows
        /// without it as candidates for creation. Any exception leaves the row without data.
        /// </summary>
        public static void CollectAditionalAssembliesInfo (ElementInfoCS e)
        {
            try
            {
                if (e != null)
                {
                    if(e.Element!=null)
                    {
                        var assembly = AssemblyUtils.GetAssemblyFromElement(e.Element);
                        if (assembly != null)
                        {
                          var wDC=  AssemblyInfo.Get(assembly);
                            if (wDC != null)
                            {
                                if (!string.IsNullOrWhiteSpace(wDC.ConfigurationName))
                                {
                                    // FillInfo gets the assembly's main element and
                                    // WorkshopRepository, so the repository must be loaded before
                                    // rows are collected. Both show methods load it before calling
                                    // the Runner.
                                    Element main = assembly.GetMainElementOfAssembly();
                                    AssemblyDataForMoifyForm add = new AssemblyDataForMoifyForm();
                                    add.ExtendedData = wDC;
                                    add.FillInfo(WorkshopRepository, main);
                                    e.AdditionalData = add;
                                }
                            }
                        }
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Used as the row filter in update mode. It keeps an element only when AssemblyInfo
        /// reports extended data on it. A null element or an exception both return false, so such
        /// elements are excluded.
        /// </summary>
        public static bool FilterOutElements(Element e)
        {
            try
            {
                if (e != null)
                {
                    if (!AssemblyInfo.HasExtendedData(e))
                        return false;
                    else return true;
                }
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Decides whether an element may be offered for creating a new assembly. A family instance
        /// is rejected when it is nested in a different super component or hosted by anything other
        /// than a Level. A generic model passes only when its family has
        /// KEEP_GENERIC_MODEL_TOGETHER_ASSEMBLY set. Every other element passes. Unlike
        /// FilterOutElements, an exception here keeps the element.
        /// </summary>
        public static bool FilterOutElementsCreateAssembly(Element elem)
        {
            try
            {              
                if (elem is FamilyInstance)
                {
                    var instance = elem as FamilyInstance;
                    //have super
                    var superComponent = instance.GetSuperComponentFromElement();
                    // An instance whose super component is itself counts as top level and is not
                    // rejected.
                    if (superComponent != null && superComponent.Id != elem.Id)
                    {
                        return false;
                    }

                    Element host = HostUtils.GetHost(instance);
                    if (host != null)
                    {
                        // An instance with no host, or hosted by a Level, continues to the
                        // category check.
                        if (!(host is Level)) return false;
                    }
                }

                // An element with no category throws here, and the catch keeps it. A generic model
                // that is not a FamilyInstance fails the cast and returns false. For example, a
                // level-hosted generic model instance whose family flag is false passes the checks
                // above and is rejected here.
                if (elem.Category.Id.IntOrLong() == (long)BuiltInCategory.OST_GenericModel)
                {
                    var instance = elem as FamilyInstance;
                    if (instance != null)
                    {
                        if (instance.Symbol.Family.GetParameterValueAsBooleanNotNullable(BuiltInParameter
                                .KEEP_GENERIC_MODEL_TOGETHER_ASSEMBLY))
                        {
                            return true;
                        }
                    }               
                    return false;
                }

                return true;
            }

            catch { return true; }      
        }

        /// <summary>
        /// Runs for each formatted cell. It reads the parameter-name set from the row's
        /// AGAElementHIDParameters cell and the ElementInfoCS from the AGAElementHid cell, then
        /// applies colors in order. Each later BackColor assignment overrides the earlier ones: a
        /// change-type color replaces the read-only shading, and the mark color replaces both.
        /// </summary>
        private static void DataGridView_CellFormattingRooms(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                DataGridView dataGridView = (DataGridView)sender;

                // A missing column, a null cell value or a failed cast throws. The inner catch
                // then skips the rest of the formatting for that cell only.
                try
                {
                    HashSet<string> parametersWithHId = (HashSet<string>)dataGridView.Rows[e.RowIndex].Cells["AGAElementHIDParameters"].Value;
                    ElementInfoCS hId = (ElementInfoCS)dataGridView.Rows[e.RowIndex].Cells["AGAElementHid"].Value;
                    // The cell is locked and shaded when its parameter is not in the row's set or
                    // the row is read-only, unless the column is already read-only. For example,
                    // with the set {Mark}, an editable Comments column is locked and shaded, while
                    // an editable Mark cell on a writable row is left alone.
                    if ((!parametersWithHId.Contains(dataGridView.Columns[e.ColumnIndex].Name) || hId.ReadOnly == true)
                        && dataGridView.Columns[e.ColumnIndex].ReadOnly == false)
                    {
                        e.CellStyle.BackColor = SharedResourcesExtensions.GetColor(ThemeResourceKey.SpecialTranspRows);
                        dataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ReadOnly = true;
                    }

                    if (hId.AdditionalData != null)
                    {
                        AssemblyDataForMoifyForm data = hId.AdditionalData as AssemblyDataForMoifyForm;
                        if (data != null)
                        {
                            // INVALID and any unlisted value keep the color set earlier. The other
                            // three states map to the AssemblyColors values.
                            switch (data.ChangeType)
                            {
                                case AssemblyChangeType.INVALID:
                                    break;
                                case AssemblyChangeType.UpToDate:
                                    e.CellStyle.BackColor = AssemblyColors.UpToDate;
                                    break;
                                case AssemblyChangeType.NeedUpdate:
                                    e.CellStyle.BackColor = AssemblyColors.NeedsUpdate;
                                    break;
                                case AssemblyChangeType.ConfigurationDeleted:
                                    e.CellStyle.BackColor = AssemblyColors.DeletedWTC;
                                    break;
                            }

                        }
                    }

                    // In create mode, an empty or whitespace Mark cell is highlighted. The column
                    // is matched by the label Revit returns for ALL_MODEL_MARK.
                    if (!IsUpdate)
                    {
                        if (dataGridView.Columns[e.ColumnIndex].Name == LabelUtils.GetLabelFor(BuiltInParameter.ALL_MODEL_MARK))
                        {
                            if (String.IsNullOrWhiteSpace(hId.Mark))
                            {
                                e.CellStyle.BackColor = SharedResourcesExtensions.GetColor(ThemeResourceKey.AssemblyDetailNumberCellColor);
                            }
                        }
                    }
                }
                catch { }
            }
            catch { }
        }
        /// <summary>
        /// Places a UCFloorManager in column 1, row 0 of the left table layout and reduces the
        /// grid's column span to 1 so the control sits beside the grid. It binds the configurations
        /// and wires the six action buttons. Layout is suspended during these changes and applied
        /// once afterwards. The whole setup stops silently on any exception.
        /// </summary>
        private static void AddFloorManagementButtons(ElementBrowserModify2 elementBrowser)
        {
            try
            {
                elementBrowser.bidBrowser.tableLayoutPanelLeftSide.SuspendLayout();
                elementBrowser.bidBrowser.tableLayoutPanelLeftSide.SetColumnSpan(elementBrowser.bidBrowser.dataGridView, 1);

                // The field is replaced on each call, so UpdateWorkshopConfigs and the handlers
                // always use the most recently added control.
                ucFloorManager = new UCFloorManager(elementBrowser,IsUpdate);
                ucFloorManager.BindWTCTypesToCombobox(WorkshopRepository);

                elementBrowser.bidBrowser.tableLayoutPanelLeftSide.Controls.Add(ucFloorManager, 1, 0);
                ucFloorManager.Dock = DockStyle.Fill;

                try
                {
                    // When the installed package language is "ru", the form is widened by 150
                    // pixels. A failure to read the language leaves the width unchanged.
                    if (CurrentComponent.InstalledComponent.Package.Language == "ru")
                    {
                        elementBrowser.FindForm().Width += 150;
                    }
                } catch { }

                elementBrowser.bidBrowser.tableLayoutPanelLeftSide.ResumeLayout(false);
                elementBrowser.bidBrowser.tableLayoutPanelLeftSide.PerformLayout();

                // The handlers are static and read the current selection from the form in o at
                // click time, not at wiring time.
                ucFloorManager.buttonCreateAssemblies.Click += buttonCreateAssemblies_Click;
                ucFloorManager.buttonEditWDCType.Click += buttonEditWDCType_Click;
                ucFloorManager.buttonUpdateAssemblies.Click += buttonUpdateAssemblies_Click;
                ucFloorManager.buttonUpdateToCurentWDCType.Click += buttonUpdateToCurentWDCType_Click;
                ucFloorManager.buttonRecalculateAssemblies.Click += buttonRecalculateAssemblies_Click;
                ucFloorManager.buttonGoToSheet.Click += buttonGoToSheet_Click;
            }
            catch
            {
            }
        }

        /// <summary>
        /// Acts only when exactly one row is selected and that row has assembly data. It uses the
        /// main assembly of the assembly and its copies when one is found, otherwise the assembly
        /// itself. The first of that assembly's sheets becomes the active view and is zoomed. When
        /// there are no sheets, nothing happens.
        /// </summary>
        private static void buttonGoToSheet_Click(object sender, EventArgs e)
        {
            try
            {
                try
                {
                    var selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList();
                    var selectedValid = new List<AssemblyInstance>();
                    if (selected.Count == 1)
                    {
                        AssemblyDataForMoifyForm additionalData = null;
                        foreach (ElementInfoCS elementInfo in selected)
                        {
                            if (elementInfo.AdditionalData != null)
                            {
                                additionalData = elementInfo.AdditionalData as AssemblyDataForMoifyForm;

                                AssemblyInstance assembly =
                                    AssemblyUtils.GetAssemblyFromElement(elementInfo.Element);
                                MainAssemblyAndCopies mainAssemby = new MainAssemblyAndCopies(assembly,
                                    FramingAssemblyManagerUtils.GetMainAssemblieByOwningViews);
                                if (mainAssemby.MainAssemblie != null)
                                {
                                    selectedValid.Add(mainAssemby.MainAssemblie);
                                }
                                else
                                {
                                    selectedValid.Add(assembly);
                                }
                            }
                        }

                        // If the single selected row has no additional data, the list stays empty
                        // and nothing is opened.
                        if (selectedValid.Count == 1)
                        {
                            var sheets = selectedValid[0].GetAssemblySheets();
                            if (sheets.Count >= 1)
                            {
                                UIDocument uidoc = new UIDocument(selectedValid[0].Document);
                                uidoc.ActiveView = sheets[0];
                                uidoc.RefreshActiveView();
                                var allViews = uidoc.GetOpenUIViews();
                                UIView uIView = null;
                                // The UIView is found by matching view id after activation. If
                                // none matches, null is passed to ZoomViewToSheet.
                                foreach (var v in allViews)
                                {
                                    if (v.ViewId.Equals(sheets[0].Id))
                                    {
                                        uIView = v;
                                        break;
                                    }
                                }

                                ZoomToSheet.ZoomViewToSheet(sheets[0], uIView);
                            }
                        }
                    }
                }
                catch { }
            }
            catch { }
        }

        /// <summary>
        /// Collects the selected rows that have no assembly data and hands them to
        /// Core.CreateAssembliesFormList with the configuration chosen in the floor manager
        /// combobox. The first element's document supplies both the document and the parameters
        /// provider. The refresh button's click handler is passed as the callback.
        /// </summary>
        private static void buttonCreateAssemblies_Click(object sender, EventArgs e)
        {
            try
            {
                var selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList();
                var selectedValid = new List<Element>();
                if (selected.Count > 0)
                {
                    foreach (ElementInfoCS elementInfo in selected)
                    {
                        if (elementInfo.AdditionalData == null)
                        {
                            selectedValid.Add(elementInfo.Element);
                        }
                    }
                }

                if (selectedValid.Count > 0)
                {
                    // The lambda is queued through TaskExecutor, so the repository lookup and the
                    // combobox read happen when the task runs. An exception then is outside this
                    // method's catch.
                    TaskExecutor.ExecuteTaskModalOrModless(
                        () => Core.CreateAssembliesFormList(
                            WorkshopRepository.GetConfiguration(ucFloorManager.comboBoxCurrentWTC.SelectedValue
                                .ToString()), selectedValid, selectedValid[0].Document,
                            SmartDimensionsAvailableParametersProvider.Create(selectedValid[0].Document),
                            o.modifyFormBimTreeModless.buttonAdjustView_Click), "");
                }
            }
            catch { }
        }

        /// <summary>
        /// Requires exactly one selected row that has assembly data. It passes that row's assembly,
        /// the configuration named in its extended data, the extended data itself and the refresh
        /// callback to Core.EditWdcType.
        /// </summary>
        private static void buttonEditWDCType_Click(object sender, EventArgs e)
        {
            try
            {
                var selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList();
                var selectedValid = new List<AssemblyInstance>();
                if (selected.Count == 1)
                {
                 AssemblyDataForMoifyForm additionalData=null;
                    foreach (ElementInfoCS elementInfo in selected)
                    {
                        if (elementInfo.AdditionalData != null)
                        {
                            additionalData = elementInfo.AdditionalData as AssemblyDataForMoifyForm;
                            selectedValid.Add(AssemblyUtils.GetAssemblyFromElement(elementInfo.Element));
                        }
                    }
                    // If the selected row has no additional data, the list stays empty and no edit
                    // task is queued.
                    if (selectedValid.Count == 1)
                    {
                        TaskExecutor.ExecuteTaskModalOrModless(
                            () => Core.EditWdcType(selectedValid[0],
                                WorkshopRepository.GetConfiguration(additionalData.ExtendedData.ConfigurationName),
                                additionalData.ExtendedData, o.modifyFormBimTreeModless.buttonAdjustView_Click,
                                    SmartDimensionsAvailableParametersProvider.Create(selectedValid[0].Document)
                            ), "");
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Sends only rows whose ChangeType is NeedUpdate to Core.UpdateAssemblies. Rows that are
        /// up to date, invalid, have a deleted configuration or have no data are skipped. For
        /// example, of three selected rows where one needs an update, only that one is sent.
        /// </summary>
        private static void buttonUpdateAssemblies_Click(object sender, EventArgs e)
        {
            try
            {
                var selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList();
                var selectedValid = new List<AssemblyInstance>();
                if (selected.Count > 0)
                {
                    foreach (ElementInfoCS elementInfo in selected)
                    {
                        if (elementInfo.AdditionalData != null)
                        {
                            AssemblyDataForMoifyForm data = elementInfo.AdditionalData as AssemblyDataForMoifyForm;
                            if (data != null)
                            {
                                if (data.ChangeType == AssemblyChangeType.NeedUpdate)
                                    selectedValid.Add(AssemblyUtils.GetAssemblyFromElement(elementInfo.Element));
                            }
                        }
                    }
                }

                if (selectedValid.Count > 0)
                {
                    TaskExecutor.ExecuteTaskModalOrModless(
                        () => Core.UpdateAssemblies(selectedValid, o.modifyFormBimTreeModless.buttonAdjustView_Click,
                            SmartDimensionsAvailableParametersProvider.Create(selectedValid[0].Document)), "");

                }
            }
            catch { }
        }

        /// <summary>
        /// Sends every selected row that has assembly data, whatever its ChangeType, to
        /// Core.UpdateTo with the configuration currently chosen in the combobox. The three
        /// trailing true arguments are passed unchanged.
        /// </summary>
        private static void buttonUpdateToCurentWDCType_Click(object sender, EventArgs e)
        {
            try
            {
                var selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList();
                var selectedValid = new List<AssemblyInstance>();
                if (selected.Count > 0)
                {
                    foreach (ElementInfoCS elementInfo in selected)
                    {
                        if (elementInfo.AdditionalData != null)
                        {
                            selectedValid.Add(AssemblyUtils.GetAssemblyFromElement(elementInfo.Element));
                        }
                    }
                }

                if (selectedValid.Count > 0)
                {
                    TaskExecutor.ExecuteTaskModalOrModless(
                        () => Core.UpdateTo(selectedValid,
                        WorkshopRepository.GetConfiguration(ucFloorManager.comboBoxCurrentWTC.SelectedValue
                                .ToString()), SmartDimensionsAvailableParametersProvider.Create(selectedValid[0].Document),
                        o.modifyFormBimTreeModless.buttonAdjustView_Click, true, true,true), "");

                }
            }
            catch { }
        }

        /// <summary>
        /// Like the update-to handler, this takes every selected row with assembly data regardless
        /// of ChangeType. It passes them to Core.RecalculateAssemblies with true and null as the
        /// last two arguments.
        /// </summary>
        private static void buttonRecalculateAssemblies_Click(object sender, EventArgs e)
        {
            try
            {
                var selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList();
                var selectedValid = new List<AssemblyInstance>();
                if (selected.Count > 0)
                {
                    foreach (ElementInfoCS elementInfo in selected)
                    {
                        if (elementInfo.AdditionalData != null)
                        {
                            selectedValid.Add(AssemblyUtils.GetAssemblyFromElement(elementInfo.Element));
                        }
                    }
                }

                if (selectedValid.Count > 0)
                {
                    TaskExecutor.ExecuteTaskModalOrModless(
                        () =>
                        Core.RecalculateAssemblies(selectedValid, SmartDimensionsAvailableParametersProvider.Create(selectedValid[0].Document),o.modifyFormBimTreeModless.buttonAdjustView_Click, true, null), "");

                }
            }
            catch { }
        }

        /// <summary>
        /// Both the modeless and the modal form subscribe this handler, so
        /// FormUtilities.CloseFormElementsBidInsert runs whenever either form closes.
        /// </summary>
        private static void modifyFormModless_FormClosing(object sender, FormClosingEventArgs e)
        {
            FormUtilities.CloseFormElementsBidInsert();
        }
    }
}
