using Autodesk.Revit.Attributes;
using Autodesk.Revit.UI;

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
      /// names without this add-in's licence check, through cElementsBatchNumberingExecCltTypes.
      /// </summary>
      public Result Start( UIApplication uiApp, string actionName, System.Action calledFromCLT )
      {
         return new cElementsBatchNumberingExecCltTypes().Start( uiApp, calledFromCLT, actionName );
      }
   }
}
