using Autodesk.Revit.Attributes;
using Autodesk.Revit.UI;
using Tallenex.Mui;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cElementsBatchNumberingSetup : SortMarkCommand
   {
      protected override string Action => "cElementsBatchNumberingSetup";

      protected override string TransactionGroupNameKey => "cElementsBatchNumberingSetup";

      /// <summary>
      /// Another add-in's set-up of batch numbering (the CLT's, with its own licence) runs the action it
      /// names without this add-in's licence check, as cElementsBatchNumberingExecCltTypes does.
      /// </summary>
      public Result Start( UIApplication uiApp, string actionName, System.Action calledFromCLT )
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
