/*
 * Dispatches a command's action string to one of the dimensioning windows, behind a licence check.
 * The caller sets uiApp and action, calls Start, then reads message and Result. Start hands
 * StartProtected to the licensing validator, and on failure copies its message and sets Failed.
 * StartProtected opens the window the action names. For the presets and categories actions, it
 * then runs the engine on a category window, but only when the dialog closes with OK and the
 * autoSelect exit code.
 */
using System.Data;
using System.Windows.Forms;
using Autodesk.Revit.UI;
using GalvoLio.Licensing;
using GalvoLio.Revit.SmartDimensions.Forms;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartDimensions.Core
{
    /// <summary>
    /// Runs the action a command names: the wall dimensioning windows and, after them, the dimensioning engine.
    /// </summary>
    public class Core
    {
        public UIApplication uiApp;
        public string action;
        public string message = "";
        /// <summary>
        /// Stays Cancelled only when neither the licence failure branch nor the end of
        /// StartProtected sets it, for instance when a window throws.
        /// </summary>
        public Result Result = Result.Cancelled;

        /// <summary>
        /// StartProtected runs only if the SmartDimensions licence check passes.
        /// </summary>
        public void Start()
        {
            if (!LicencingValidation.StartIfValid(StartProtected, Licenses.CheckForSmartDimensionsLicense))
            {
                message = LicencingValidation.Message;
                Result = Result.Failed;
            }
        }

        public void StartProtected()
        {
            // The presets keep their lengths in the English number format their defaults are written in.
            Tallenex.Mui.Utils.Culture.SetEnglishDecimalNumberFormat();
            // An action matching no case opens nothing, yet the method still ends with Succeeded.
            switch (action)
            {
                case "MultipleWallsDimensioning":
                    WallDimensioning wallDimensioning = new WallDimensioning();
                    wallDimensioning.setCommandData(uiApp);
                    wallDimensioning.ShowDialog();
                    break;
                case "SingleWallDimensioning":
                    WallDimensioningBackup wallDimensioningBackup = new WallDimensioningBackup();
                    wallDimensioningBackup.setuiApp(uiApp);
                    wallDimensioningBackup.ShowDialog();
                    break;
                case "WallDimensioningPresets":
                    WallDimensioningConfigurationForm configurationForm = new WallDimensioningConfigurationForm();
                    configurationForm.uiApp = uiApp;
                    // The configuration window only chooses the preset. A fresh category window,
                    // never shown, supplies the picking and dimensioning code and gets the preset
                    // from dataSSIAuto.
                    if (configurationForm.ShowDialog() == DialogResult.OK && configurationForm.ExitCode == "autoSelect")
                    {
                        CreateCategoryForm(uiApp).WallsDimensioningByPreset(configurationForm.dataSSIAuto);
                    }
                    break;
                case "CategoriesDimensioning":
                    FormCategoryShowDataForm categoryForm = CreateCategoryForm(uiApp);
                    // Here the category window is shown first, so CategoriesDimensioning reads the
                    // preset and the one-line check box chosen in it.
                    if (categoryForm.ShowDialog() == DialogResult.OK && categoryForm.ExitCode == "autoSelect")
                    {
                        categoryForm.CategoriesDimensioning();
                    }
                    break;
            }
            // Reached after every matched action, including those whose dialog was cancelled.
            Result = Result.Succeeded;
        }

        /// <summary>
        /// The category window over the categories that can be dimensioned, as the wall dimensioning windows make it.
        /// </summary>
        private static FormCategoryShowDataForm CreateCategoryForm(UIApplication uiApp)
        {
            // The table starts with the id and name of each listed category that exists in the
            // active document, sorted by name. The four bool columns are appended after them.
            DimensionCategorysList dimensionCategorysList = new DimensionCategorysList();
            DataTable table = dimensionCategorysList.getDimensionsDataTable(dimensionCategorysList.getDimensionCategorysList(), uiApp);
            table.Columns.Add("Auto Dimension", typeof(bool));
            table.Columns.Add("Between Elements", typeof(bool));
            table.Columns.Add("On Element", typeof(bool));
            table.Columns.Add("Center Line", typeof(bool));
            // Headers match the six columns by position. CategoriesDimensioning reads columns 2 to
            // 5 by index as auto, between, on element and centre line, so their order here must
            // not change.
            string[] headers = { "Category Id", "Category Name", Localization.GetString("columnHeaderAutoDimension"),
                "Between Elements", "On Element", Localization.GetString("columnHeaderCenterLine") };
            FormCategoryShowDataForm form = new FormCategoryShowDataForm(table.DefaultView, "Dimensions",
                DataGridViewSelectionMode.FullRowSelect, new[] { false }, new[] { 10, 150, 65 }, headers);
            form.setCommandData(uiApp);
            return form;
        }
    }
}
