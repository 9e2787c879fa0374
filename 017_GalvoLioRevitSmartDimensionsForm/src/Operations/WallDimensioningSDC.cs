using System.Collections.Generic;
using System.Data;
using GalvoLio.Revit.SmartDimensions.Data;
using DimensionLine = GalvoLio.Revit.SmartDimensions.DimensionLineSettings.DimensionLineSettings;

namespace GalvoLio.Revit.SmartDimensions.Operations
{
    /// <summary>
    /// Reads a wall dimensioning preset: its table has the rows (on), walls, wall ends, intersecting walls,
    /// openings and grids, and a column ("1dt".."5dt") for each dimension line.
    /// </summary>
    public static class WallDimensioningSDC
    {
        /// <summary>
        /// A line for each column whose first row is on, measuring what its other rows say.
        /// </summary>
        public static List<DimensionLine> GetDimensionLines(DataTable preset)
        {
            List<DimensionLine> lines = new List<DimensionLine>();
            for (int column = 1; column < preset.Columns.Count; column++)
            {
                if (IsOn(preset, 0, column))
                {
                    lines.Add(new DimensionLine
                    {
                        walls = IsOn(preset, 1, column),
                        wallEnds = IsOn(preset, 2, column),
                        intersectingWalls = IsOn(preset, 3, column),
                        openings = IsOn(preset, 4, column),
                        grids = IsOn(preset, 5, column),
                    });
                }
            }
            return lines;
        }

        /// <summary>
        /// The value kept under the preset's name, else the default.
        /// </summary>
        public static double GetValue(List<SelectWidthAndName> values, string name, double defaultValue)
        {
            foreach (SelectWidthAndName value in values)
            {
                if (value.name == name)
                {
                    return value.selectingWidth;
                }
            }
            return defaultValue;
        }

        public static bool IsUserSelectedPoint(DataSetSerializationInfo preset, string name)
        {
            foreach (BoolAndName point in preset.userSelectedPoints)
            {
                if (point.name == name)
                {
                    return point.userSelectedPoint;
                }
            }
            return false;
        }

        private static bool IsOn(DataTable preset, int row, int column)
        {
            return row < preset.Rows.Count && preset.Rows[row][column] is bool on && on;
        }
    }
}
