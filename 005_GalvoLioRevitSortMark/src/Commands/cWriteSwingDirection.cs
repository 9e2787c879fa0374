/*
 * Revit external command that runs Core with the action "cWriteSwingDirection" and the localized
 * "menuItemWriteSwingDirection" transaction group name. The ribbon's Execute and the one-argument
 * Start both lead to the full Start with no setup action and checkForLicence left true. That
 * method configures a new Core, runs it and returns its Result.
 */
using System;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Tallenex.Mui;
using Ac.AppApi.Controllers.Interfaces;
using GalvoLio.Revit.SortMark.Core;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cWriteSwingDirection : IExternalCommand, IExternalCommandAvailability, ISmartRevitAppWithResult
   {
      #region interface IExternalCommand Members

      // The main Execute method (inherited from IExternalCommand) must be public
      public Result Execute( ExternalCommandData commandData, ref string message, ElementSet elements )
      {
         return Start( commandData.Application );
      }
      #endregion

      #region interface IExternalCommandAvailability Members

      /// <summary>
      /// Availability ignores the selection, so the command reports itself available in every case.
      /// </summary>
      public bool IsCommandAvailable( UIApplication applicationData, CategorySet selectedCategories )
      {
         return true;
      }
      #endregion

      #region interface ISmartRevitAppWithResult Members

      public Result Start( UIApplication UiApp )
      {
         return Start( UiApp, null );
      }

      public Result Start( UIApplication UiApp, Action toolSetupInjection = null, bool checkForLicence = true )
      {
         var core = new Core.Core();
         // This static is shared by every Core, so it is assigned here on each call, before Start
         // or StartProtected reads it.
         Core.Core.UiApp = UiApp;
         core.Action = "cWriteSwingDirection";
         Core.Core.TransactionGroupName = Localization.GetString( "menuItemWriteSwingDirection" );
         core.CalledFromCLT = toolSetupInjection;
         // The default true sends ribbon clicks through core.Start(); passing false makes the same
         // setup run through StartProtected.
         if ( checkForLicence ) core.Start();
         else core.StartProtected();
         return core.Result;
      }

      #endregion
   }
}
