/*
 * Ribbon command that runs Core's "cSortSheets" action, with its undo group named by the localized
 * menuItemSortSheets text.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cSortSheets : SortMarkCommand
   {
      protected override string Action => "cSortSheets";

      protected override string TransactionGroupNameKey => "menuItemSortSheets";
   }
}
