/*
 * Ribbon command that runs Core's "cSortSpaces" action, with its undo group named by the localized
 * menuItemSortSpaces text.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cSortSpaces : SortMarkCommand
   {
      protected override string Action => "cSortSpaces";

      protected override string TransactionGroupNameKey => "menuItemSortSpaces";
   }
}
