/*
 * Runs a partial update of the selected assemblies. The constructor takes the selected assemblies
 * or prompts for them, clears the selection, reads each assembly's workshop configuration and
 * collects partial update settings. Update then passes the assemblies, the transaction and those
 * settings to Core.UpdateAssemblies. The outcome of the setup is kept in _updateStatus, which
 * Update checks before doing any work.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using Autodesk.Revit.UI;
using GalvoLio.Revit.Extentions;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem;
using System.Collections.Generic;
using System.Linq;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using Autodesk.Revit.DB.Structure;
using View = Autodesk.Revit.DB.View;


namespace GalvoLio.Revit.SmartAssemblies.TMP
{
    public class AssemblyPartialUpdateService
    {
        private readonly UIApplication _uiApp;
        private readonly Transaction _transaction;
        private readonly ISmartDimensionsAvailableParameterFilters _smartDimensionsAvailableParameterFilters;

        private List<AssemblyInstance> _selectedAssemblies;
        private PartialUpdateSettingsByConfiguration _partialUpdateSettings;
        /// <summary>
        /// Starts as Succeeded; Init sets Failed when nothing is selected and Cancelled when
        /// settings are not collected, and Update overwrites it with the update result.
        /// </summary>
        private Result _updateStatus = Result.Succeeded;

        public AssemblyPartialUpdateService(
            UIApplication uiApp,
            Transaction transaction,
            ISmartDimensionsAvailableParameterFilters smartDimensionsAvailableParameterFilters)
        {
            _uiApp = uiApp;
            _transaction = transaction;
            _smartDimensionsAvailableParameterFilters = smartDimensionsAvailableParameterFilters;

            Init();
        }

        private void Init()
        {
            _selectedAssemblies = SmartAssemblySelectionManager.GetSelectedOrPrompt(
                _uiApp.ActiveUIDocument,
                "",
                includeWarning: true,
                showMessageIfBadSelection: true,
                mustBeSingleElement: false);

            SelectionUtils.ClearSelection(_uiApp.ActiveUIDocument);

            // With no assemblies there is nothing to configure, so settings collection is never
            // reached.
            if (_selectedAssemblies.Count == 0)
            {
                _updateStatus = Result.Failed;
                return;
            }

            var configs = _selectedAssemblies
                .Select(x =>
                {
                    DefaultWorkShopmanager config = null;
                    // The first output is discarded. config stays null when none is found; such
                    // assemblies are filtered out of the list for the collector below but remain
                    // in _selectedAssemblies for the update.
                    AssmeblyUpdater.GetConfiguration(x, out _, ref config);
                    return config;
                })
                .Where(x => x != null)
                .ToList();

            // TryCollect fills _partialUpdateSettings by ref, and a false result is treated as a
            // cancellation.
            bool ok = AssemblyPartialUpdateSettingsCollector
                .TryCollect(configs, ref _partialUpdateSettings);

            if (!ok)
                _updateStatus = Result.Cancelled;
        }

        public Result Update()
        {
            // The last result is stored, so once a run returns Failed, later calls on the same
            // instance return Failed without updating again.
            if (_updateStatus == Result.Cancelled || _updateStatus == Result.Failed)
                return _updateStatus;

            _updateStatus = Core.Core.UpdateAssemblies(
                _selectedAssemblies,
                _transaction,
                _smartDimensionsAvailableParameterFilters,
                false,
                _partialUpdateSettings);

            return _updateStatus;
        }
    }
}
