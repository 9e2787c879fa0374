using System;
using System.Globalization;
using GalvoLio.Truss.AssemblyTT.RT.Util;

namespace GalvoLio.Truss.AssemblyTT.RT.TrussData
{
    /// <summary>
    /// The sizes of a truss type: its thickness b and the profiles (b x h) and angles of its chords and webs.
    /// Lengths are in feet and angles in radians, except in the copy that TypeInfoUserUnits makes.
    /// </summary>
    public class TrussTypeInfo
    {
        public double b = 0;
        public double TopChordH = 0;
        public double TopChordB = 0;
        public double VerticalWebH = 0;
        public double VerticalWebB = 0;
        public double DiagonalWebH = 0;
        public double DiagonalWebB = 0;
        public double BottomChordH = 0;
        public double BottomChordB = 0;
        public double AngleTop = 0;
        public double AngleBottom = 0;
        public double AngleDiagonal = 0;
        public double AngleVertical = 0;

        /// <summary>
        /// The type name: the top chord, bottom chord, diagonal web and vertical web profiles in user units,
        /// e.g. "45x145-45x145-45x95-45x95".
        /// </summary>
        public string ComposeName()
        {
            return Profile(TopChordB, TopChordH) + "-" + Profile(BottomChordB, BottomChordH) + "-"
                + Profile(DiagonalWebB, DiagonalWebH) + "-" + Profile(VerticalWebB, VerticalWebH);
        }

        private static string Profile(double width, double height)
        {
            return Size(width) + "x" + Size(height);
        }

        private static string Size(double feet)
        {
            return Math.Round(GuiUnits.FeetToUserUnits(feet), GuiUnits.RoundLength()).ToString(CultureInfo.InvariantCulture);
        }

        public static TrussTypeInfo TypeInfoUserUnits(TrussTypeInfo info)
        {
            return new TrussTypeInfo
            {
                b = GuiUnits.FeetToUserUnits(info.b),
                TopChordH = GuiUnits.FeetToUserUnits(info.TopChordH),
                TopChordB = GuiUnits.FeetToUserUnits(info.TopChordB),
                VerticalWebH = GuiUnits.FeetToUserUnits(info.VerticalWebH),
                VerticalWebB = GuiUnits.FeetToUserUnits(info.VerticalWebB),
                DiagonalWebH = GuiUnits.FeetToUserUnits(info.DiagonalWebH),
                DiagonalWebB = GuiUnits.FeetToUserUnits(info.DiagonalWebB),
                BottomChordH = GuiUnits.FeetToUserUnits(info.BottomChordH),
                BottomChordB = GuiUnits.FeetToUserUnits(info.BottomChordB),
                AngleTop = info.AngleTop * 180.0 / Math.PI,
                AngleBottom = info.AngleBottom * 180.0 / Math.PI,
                AngleDiagonal = info.AngleDiagonal * 180.0 / Math.PI,
                AngleVertical = info.AngleVertical * 180.0 / Math.PI
            };
        }
    }
}
