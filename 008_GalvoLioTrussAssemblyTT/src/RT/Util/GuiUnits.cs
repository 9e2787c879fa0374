using System;

namespace GalvoLio.Truss.AssemblyTT.RT.Util
{
    public enum MyUnitType
    {
        Length,
        Length_real,
        kLength,
        UT_Length,
        ut_Custom,
        INCHES_UNITS,
        Millimeters,
        Distance,
        Angle
    }

    /// <summary>
    /// Metric and US_UNITS name a unit system; the others (and any other value) stand for the one in use, GuiUnits.UnitSystem.
    /// </summary>
    public enum MyUnitSystem
    {
        Project,
        Current,
        Default,
        US_UNITS,
        Metric
    }

    /// <summary>
    /// User units are millimetres (metric) or inches (US units) and degrees; system units are Revit's feet and radians.
    /// </summary>
    public static class GuiUnits
    {
        private const double MillimetersPerFoot = 304.8;
        private const double InchesPerFoot = 12.0;
        private const double MillimetersPerInch = 25.4;

        public static MyUnitSystem UnitSystem { get; set; } = MyUnitSystem.Metric;

        private static bool IsMetric(MyUnitSystem system)
        {
            if (system == MyUnitSystem.Metric || system == MyUnitSystem.US_UNITS)
            {
                return system == MyUnitSystem.Metric;
            }
            return UnitSystem != MyUnitSystem.US_UNITS;
        }

        public static double ValueByUnitSystem(double metric, double imperial)
        {
            return IsMetric(MyUnitSystem.Current) ? metric : imperial;
        }

        /// <summary>
        /// The metric value (millimetres) or the imperial one (inches), in feet.
        /// </summary>
        public static double SystemUnitsByUnitSystem(double metric, double imperial)
        {
            return UserUnitsToFeet(ValueByUnitSystem(metric, imperial));
        }

        /// <summary>
        /// A length given in millimetres, in user units.
        /// </summary>
        public static double MillimetersToUserUnits(double value, MyUnitSystem system = MyUnitSystem.Project)
        {
            return IsMetric(system) ? value : value / MillimetersPerInch;
        }

        public static double FeetToUserUnits(double value, MyUnitSystem system = MyUnitSystem.Project)
        {
            return value * (IsMetric(system) ? MillimetersPerFoot : InchesPerFoot);
        }

        public static double UserUnitsToFeet(double value, MyUnitSystem system = MyUnitSystem.Project)
        {
            return value / (IsMetric(system) ? MillimetersPerFoot : InchesPerFoot);
        }

        public static double DegreesToRadians(double degrees)
        {
            return degrees * Math.PI / 180.0;
        }

        /// <summary>
        /// The number of decimals a value of the type is shown with.
        /// </summary>
        public static int RoundLength(MyUnitType type = MyUnitType.Length, MyUnitSystem system = MyUnitSystem.Project)
        {
            switch (type)
            {
                case MyUnitType.Angle:
                case MyUnitType.INCHES_UNITS:
                    return 2;
                case MyUnitType.Millimeters:
                    return 0;
                default:
                    return IsMetric(system) ? 0 : 2;
            }
        }

        /// <summary>
        /// A value in user units as text, rounded to the decimals of its type.
        /// </summary>
        public static string Format(double value, MyUnitType type, MyUnitSystem system = MyUnitSystem.Project)
        {
            return value.ToString("F" + RoundLength(type, system));
        }

        public static string SystemUnitsToUserUnitsFormat(double value, MyUnitType type, MyUnitSystem system)
        {
            double userValue = type == MyUnitType.Angle ? value * 180.0 / Math.PI : FeetToUserUnits(value, system);
            return Format(userValue, type, system);
        }
    }
}
