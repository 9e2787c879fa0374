/*
 * Ribbon command that runs Core's "cSortRooms" action, with its undo group named by localized
 * menuItemSortRooms.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cSortRooms : SortMarkCommand
   {
      protected override string Action => "cSortRooms";

      protected override string TransactionGroupNameKey => "menuItemSortRooms";
   }
}
