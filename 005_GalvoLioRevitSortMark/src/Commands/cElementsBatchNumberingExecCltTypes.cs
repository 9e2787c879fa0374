/*
 * Runs a Core pass for the action name the caller gives. The static UiApp and the transaction
 * group name are set first, then StartProtected runs and the Core's Result is returned.
 */
using Autodesk.Revit.UI;
using Tallenex.Mui;
using GalvoLio.Revit.SortMark.Core;

namespace GalvoLio.Revit.SortMark.Commands
{
   public class cElementsBatchNumberingExecCltTypes
   {
      public Result Start( UIApplication uiApp, System.Action calledFromCLT, string actionName )
      {
         var core = new Core.Core();
         Core.Core.UiApp = uiApp;
         core.Action = actionName;
         Core.Core.TransactionGroupName = Localization.GetString( "cElementsBatchNumberingSetup" );
         core.CalledFromCLT = calledFromCLT;
         core.StartProtected();
         return core.Result;
      }
   }
}
