/*
 * Ribbon command that runs Core's "cCalculateElevations" action, with its undo group named by the
 * localized menuItemCalculateElevations text.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cCalculateElevations : SortMarkCommand
   {
      protected override string Action => "cCalculateElevations";

      protected override string TransactionGroupNameKey => "menuItemCalculateElevations";
   }
}
