/*
 * Ribbon command that runs Core's "cSortElementsByMarkOneByOne" action; the same key, once
 * localized, names its undo group.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cSortElementsByMarkOneByOne : SortMarkCommand
   {
      protected override string Action => "cSortElementsByMarkOneByOne";

      protected override string TransactionGroupNameKey => "cSortElementsByMarkOneByOne";
   }
}
