/*
 * Ribbon command that runs Core's "cqrBarcodeFileLocation" action, written as shown; that key also
 * names its localized undo group.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cQrBarcodeFileLocation : SortMarkCommand
   {
      protected override string Action => "cqrBarcodeFileLocation";

      protected override string TransactionGroupNameKey => "cqrBarcodeFileLocation";
   }
}
