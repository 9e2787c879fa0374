using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Utilities.WebUtils;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Transaction( TransactionMode.ReadOnly )]
   public class cEHelp : IExternalCommand
   {
      /// <summary>
      /// The component's EHelpUrl parameter when it has one, else the sort-mark help page.
      /// </summary>
      public static string GetHelpURL()
      {
         return CurrentComponent.Component.Parameters.GetValue( "EHelpUrl" ) ?? "http://help.example/products/bim-solutions/sort-mark/e-help/";
      }

      public Result Execute( ExternalCommandData commandData, ref string message, ElementSet elements )
      {
         HttpLinkLauncher.OpenLink( GetHelpURL() );
         return Result.Succeeded;
      }
   }
}
