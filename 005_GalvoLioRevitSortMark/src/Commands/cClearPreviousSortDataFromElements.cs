/*
 * Ribbon command that runs Core's "cClearPreviousSortDataFromElements" action; the undo group
 * takes the localized commandClearPreviousSortDataFromElements text as its name.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cClearPreviousSortDataFromElements : SortMarkCommand
   {
      protected override string Action => "cClearPreviousSortDataFromElements";

      protected override string TransactionGroupNameKey => "commandClearPreviousSortDataFromElements";
   }
}
