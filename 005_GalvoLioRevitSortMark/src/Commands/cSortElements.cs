/*
 * Ribbon command that runs Core's "cSortElements" action, with its undo group named by the
 * localized menuItemSortElements text.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cSortElements : SortMarkCommand
   {
      protected override string Action => "cSortElements";

      protected override string TransactionGroupNameKey => "menuItemSortElements";
   }
}
