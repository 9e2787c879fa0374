/*
 * Ribbon command that runs Core's "cCalculateCoordinates" action, with its undo group named by the
 * localized menuItemCalculateCoordinates text.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cCalculateCoordinates : SortMarkCommand
   {
      protected override string Action => "cCalculateCoordinates";

      protected override string TransactionGroupNameKey => "menuItemCalculateCoordinates";
   }
}
