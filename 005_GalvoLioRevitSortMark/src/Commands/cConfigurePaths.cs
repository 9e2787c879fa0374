/*
 * Ribbon command that runs Core's "cConfigurePaths" action; the same key, once localized, names
 * its undo group.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cConfigurePaths : SortMarkCommand
   {
      protected override string Action => "cConfigurePaths";

      protected override string TransactionGroupNameKey => "cConfigurePaths";
   }
}
