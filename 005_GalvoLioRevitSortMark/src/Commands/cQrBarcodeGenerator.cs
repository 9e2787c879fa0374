/*
 * Ribbon command that runs Core's "cQrBarcodeGenerator" action; the same key, once localized,
 * names its undo group.
 */
using Autodesk.Revit.Attributes;

namespace GalvoLio.Revit.SortMark.Commands
{
   [Regeneration( RegenerationOption.Manual )]
   [Transaction( TransactionMode.Manual )]
   public class cQrBarcodeGenerator : SortMarkCommand
   {
      protected override string Action => "cQrBarcodeGenerator";

      protected override string TransactionGroupNameKey => "cQrBarcodeGenerator";
   }
}
