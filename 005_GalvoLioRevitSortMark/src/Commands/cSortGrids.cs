/*
 * Ribbon command that runs Core's "cSortGrids" action, with its undo group named by localized
 * menuItemSortGrids.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cSortGrids : SortMarkCommand
   {
      protected override string Action => "cSortGrids";

      protected override string TransactionGroupNameKey => "menuItemSortGrids";
   }
}
