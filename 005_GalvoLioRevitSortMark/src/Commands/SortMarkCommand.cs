using System;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Tallenex.Mui;
using Ac.AppApi.Controllers.Interfaces;

namespace GalvoLio.Revit.SortMark.Commands
{
   /// <summary>
   /// A ribbon command of the sort-mark tools, as cWriteOrientation is: it runs its action in Core, behind
   /// the licence check unless told otherwise, in one undo step named by its menu text.
   /// </summary>
   public abstract class SortMarkCommand : IExternalCommand, IExternalCommandAvailability, ISmartRevitAppWithResult
   {
      protected abstract string Action { get; }

      protected abstract string TransactionGroupNameKey { get; }

      public Result Execute( ExternalCommandData commandData, ref string message, ElementSet elements )
      {
         return Start( commandData.Application );
      }

      public bool IsCommandAvailable( UIApplication applicationData, CategorySet selectedCategories )
      {
         return true;
      }

      public Result Start( UIApplication UiApp )
      {
         return Start( UiApp, null );
      }

      public Result Start( UIApplication UiApp, Action toolSetupInjection = null, bool checkForLicence = true )
      {
         var core = new Core.Core();
         Core.Core.UiApp = UiApp;
         core.Action = Action;
         Core.Core.TransactionGroupName = Localization.GetString( TransactionGroupNameKey );
         core.CalledFromCLT = toolSetupInjection;
         if ( checkForLicence ) core.Start();
         else core.StartProtected();
         return core.Result;
      }
   }
}
