// Stand-in for the licence service: no licence can be had here, so every check is refused.
using System;

namespace GalvoLio.Licensing
{
    public static class Licenses
    {
        public static bool CheckForRafterLicense() => Refuse("Rafter");

        public static bool CheckForTrussRTLicense() => Refuse("TrussRT");

        public static bool CheckForSortMarkLicense() => Refuse("SortMark");

        public static bool CheckForSmartDetailsLicense() => Refuse("SmartDetails");

        public static bool CheckForSmartSheetsLicense() => Refuse("SmartSheets");

        public static bool CheckForSmartAssembliesLicense() => Refuse("SmartAssemblies");

        public static bool CheckForSmartDimensionsLicense() => Refuse("SmartDimensions");

        public static bool CheckForCLTLicense() => Refuse("CLT");

        private static bool Refuse(string product)
        {
            LicencingValidation.Message = "No valid licence for " + product + " was found.";
            Console.WriteLine("[Licence] " + LicencingValidation.Message);
            return false;
        }
    }

    public static class LicencingValidation
    {
        /// <summary>Why the last check was refused.</summary>
        public static string Message { get; internal set; } = "";

        /// <summary>Runs the start only when the licence check passes; tells whether it ran.</summary>
        public static bool StartIfValid(Action start, Func<bool> licenceCheck)
        {
            if (!licenceCheck())
                return false;
            start();
            return true;
        }
    }
}
