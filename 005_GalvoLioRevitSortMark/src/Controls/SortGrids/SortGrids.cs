using System;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortGrids
{
    public static class SortGrids
    {
        /// <summary>
        /// Renames the grids in order: those that run up and down 1, 2, 3... from left to right, those
        /// that run across A, B, C... from bottom to top; with lettersForVerticalGrids the other way round.
        /// Without an open transaction it opens one of its own, named transactionName.
        /// </summary>
        public static void Sort(Document document, bool lettersForVerticalGrids, string transactionName)
        {
            var grids = new FilteredElementCollector(document).OfClass(typeof(Grid)).Cast<Grid>().ToList();
            var vertical = grids.Where(IsVertical).OrderBy(g => g.Curve.Evaluate(0.5, true).X).ToList();
            var across = grids.Where(g => !IsVertical(g)).OrderBy(g => g.Curve.Evaluate(0.5, true).Y).ToList();

            var transaction = document.IsModifiable ? null : new Transaction(document, transactionName);
            transaction?.Start();
            // A grid's name is unique: each first takes a passing name, so that none of the new names is taken.
            foreach (var grid in grids)
                grid.Name = "~" + grid.Id;
            for (var i = 0; i < vertical.Count; i++)
                vertical[i].Name = lettersForVerticalGrids ? Letters(i) : (i + 1).ToString();
            for (var i = 0; i < across.Count; i++)
                across[i].Name = lettersForVerticalGrids ? (i + 1).ToString() : Letters(i);
            transaction?.Commit();
        }

        private static bool IsVertical(Grid grid)
        {
            var direction = grid.Curve.GetEndPoint(1) - grid.Curve.GetEndPoint(0);
            return Math.Abs(direction.Y) > Math.Abs(direction.X);
        }

        /// <summary>
        /// A, B, ... Z, AA, AB, ...
        /// </summary>
        private static string Letters(int index)
        {
            var letters = "";
            for (var i = index + 1; i > 0; i = (i - 1) / 26)
                letters = (char)('A' + (i - 1) % 26) + letters;
            return letters;
        }
    }
}
