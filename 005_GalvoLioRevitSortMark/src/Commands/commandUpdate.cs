using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Utilities.WebUtils;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Transaction( TransactionMode.ReadOnly )]
   public class commandUpdate : IExternalCommand
   {
      /// <summary>
      /// The page of the update that the start's version check found.
      /// </summary>
      public static string UpdateUrl;

      public Result Execute( ExternalCommandData commandData, ref string message, ElementSet elements )
      {
         HttpLinkLauncher.OpenLink( UpdateUrl );
         return Result.Succeeded;
      }
   }
}
