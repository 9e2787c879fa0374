/*
 * Hands the command to Core and returns Core's message and result to Revit, which opens no
 * transaction for it.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.SmartDimensions.Commands
{
    [Transaction(TransactionMode.Manual)]
    public class WallDimensioningPresets : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            // Renaming this class changes the action Core gets, via nameof.
            Core.Core core = new Core.Core { uiApp = commandData.Application, action = nameof(WallDimensioningPresets) };
            core.Start();
            message = core.message;
            return core.Result;
        }
    }
}
