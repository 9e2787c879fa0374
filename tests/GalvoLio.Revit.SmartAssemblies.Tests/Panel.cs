/*
 * Drives the assemblies browser of the Create and Update commands without calling
 * AssemblyModifyForm.ShowModal. It sets the form's private statics through reflection and
 * configures a Runner the way the form would. It then opens the browser and hands the open form
 * and its floor panel to the caller's callback. The remaining members read and drive the open
 * grid. Rows feeds Info, Listed, Data and Select, and Enabled reports which panel buttons are on.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Common.Controls.Modify2.Controllers.ModifyModlessFormControls;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using GalvoLio.Revit.SmartAssemblies.Core;
using GalvoLio.Revit.SmartAssemblies.Forms.Controls;

namespace GalvoLio.Revit.SmartAssemblies.Tests
{
    /// <summary>
    /// The assemblies browser of the Create and Update commands (J1): AssemblyModifyForm's Runner with its filters,
    /// its extra information and cell colours, and its panel (UCFloorManager) added as AssemblyModifyForm.ShowModal adds
    /// it. ShowModal itself also gives the window its icon, a WPF image, and Mono has no WPF: the JIT can't compile
    /// ShowModal there, so the commands stop before the window shows (README, Known limits under Mono). This wires
    /// the same window through AssemblyModifyForm's own members and leaves out only the icon.
    /// </summary>
    internal static class Panel
    {
        /// <summary>
        /// GetField and GetMethod with these flags find only non-public static members. A renamed
        /// or instance member yields null, and the following SetValue or Invoke then throws
        /// NullReferenceException.
        /// </summary>
        private const BindingFlags Private = BindingFlags.NonPublic | BindingFlags.Static;

        public static void Open(UIApplication uiApp, bool isUpdate, BuiltInCategory category, Action<MODIFY2_TEST, UCFloorManager> act)
        {
            Document document = uiApp.ActiveUIDocument.Document;
            new Core.Core { UiApp = uiApp, Action = "" }.StartProtected();
            Category cat = document.Settings.Categories.get_Item(category);
            typeof(AssemblyModifyForm).GetField("IsUpdate", Private).SetValue(null, isUpdate);
            // Update mode gets an empty title suffix. Create mode appends " - " and the category's
            // name, as read from the document's categories.
            typeof(AssemblyModifyForm).GetField("Title", Private).SetValue(null, isUpdate ? "" : " - " + cat.Name);
            typeof(AssemblyModifyForm).GetMethod("CopySelectedParametersFiles", Private).Invoke(null, new object[] { cat });
            var runner = new Runner(uiApp, isUpdate ? "Update Assemblies" : "Create Assemblies");
            AssemblyModifyForm.o = runner;
            AssemblyModifyForm.WorkshopRepository = AssemblyViewConfigRepository.GetRepository(document);
            runner.enableMultipleCategories = false;
            runner.IncludeSharedParametersCreationMenuItem = false;
            runner.CollectAdditionalInfoForElement = AssemblyModifyForm.CollectAditionalAssembliesInfo;
            runner.FilterElementFunction = isUpdate ? AssemblyModifyForm.FilterOutElements : AssemblyModifyForm.FilterOutElementsCreateAssembly;
            // CreateDelegate binds the private static method as the handler. It throws if
            // GetMethod returned null or if the method's signature does not match
            // DataGridViewCellFormattingEventHandler.
            runner.CellFormatting += (DataGridViewCellFormattingEventHandler)Delegate.CreateDelegate(typeof(DataGridViewCellFormattingEventHandler),
                typeof(AssemblyModifyForm).GetMethod("DataGridView_CellFormattingRooms", Private));
            // These settings are applied to the form that Runner passes in. The floor buttons are
            // added to that form's elementBrowser, so ucFloorManager exists by the time the
            // callback below reads it.
            runner.BeforeShowModal = form =>
            {
                form.ModalFormAsModeless = true;
                form.Name = AssemblyModifyForm.ModelessFormName;
                typeof(AssemblyModifyForm).GetMethod("AddFloorManagementButtons", Private).Invoke(null, new object[] { form.elementBrowser });
                form.elementBrowser.TryToUseTransactionForChangeValue = true;
            };
            // The category set holds the BuiltInCategory's enum value widened to long, so the
            // browser is limited to that one category.
            Answer(() => runner.ModifyElementsModal(new ElementInfoControlerModify2(), "", new HashSet<long> { (long)category }, false), On<MODIFY2_TEST>(form =>
            {
                try
                {
                    // AssemblyModifyForm.ucFloorManager is a static field. It is read only now,
                    // after BeforeShowModal has added the buttons.
                    act(form, AssemblyModifyForm.ucFloorManager);
                }
                finally
                {
                    // The close sits in finally, so a failing assertion inside act still closes
                    // the form before the exception propagates.
                    form.Close();
                }
            }));
        }

        /// <summary>
        /// ToList copies the rows, so the list does not follow later changes to the grid.
        /// </summary>
        public static List<DataGridViewRow> Rows(MODIFY2_TEST form) =>
            form.elementBrowser.bidBrowser.dataGridView.Rows.Cast<DataGridViewRow>().ToList();

        /// <summary>
        /// The hidden "AGAElementHid" cell carries the row's ElementInfoCS. Any other value type
        /// makes the cast throw.
        /// </summary>
        public static ElementInfoCS Info(DataGridViewRow row) => (ElementInfoCS)row.Cells["AGAElementHid"].Value;

        /// <summary>
        /// Ids come back in grid order, so callers sort them when only membership matters.
        /// </summary>
        public static List<long> Listed(MODIFY2_TEST form) => Rows(form).Select(x => Info(x).Element.Id.Value).ToList();

        /// <summary>
        /// Single throws unless exactly one row shows the element. The as-cast gives null when the
        /// row has no assembly data, for example W1 before its assembly exists.
        /// </summary>
        public static AssemblyDataForMoifyForm Data(MODIFY2_TEST form, long elementId) =>
            Info(Rows(form).Single(x => Info(x).Element.Id.Value == elementId)).AdditionalData as AssemblyDataForMoifyForm;

        public static void Select(MODIFY2_TEST form, params long[] elementIds)
        {
            var grid = form.elementBrowser.bidBrowser.dataGridView;
            // The selection is cleared first, so afterwards exactly the given rows are selected.
            // Ids without a row are ignored, and no ids leaves nothing selected.
            grid.ClearSelection();
            foreach (DataGridViewRow row in Rows(form).Where(x => elementIds.Contains(Info(x).Element.Id.Value)))
                row.Selected = true;
        }

        /// <summary>
        /// Enabled buttons are joined by spaces in this array's fixed order, and the result is ""
        /// when none is enabled. Example: with only Create and Recalculate on, it returns
        /// "buttonCreateAssemblies buttonRecalculateAssemblies".
        /// </summary>
        public static string Enabled(UCFloorManager panel)
        {
            var buttons = new[] { panel.buttonCreateAssemblies, panel.buttonUpdateAssemblies, panel.buttonEditWDCType, panel.buttonUpdateToCurentWDCType, panel.buttonGoToSheet, panel.buttonRecalculateAssemblies };
            return string.Join(" ", buttons.Where(x => x.Enabled).Select(x => x.Name));
        }
    }
}
