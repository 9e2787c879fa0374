/*
 * Ribbon command that runs Core's "cWriteHandFlipOrientation" action, with its undo group named by
 * the localized menuItemWriteHandFlipOrientation text.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cWriteHandFlipOrientation : SortMarkCommand
   {
      protected override string Action => "cWriteHandFlipOrientation";

      protected override string TransactionGroupNameKey => "menuItemWriteHandFlipOrientation";
   }
}
