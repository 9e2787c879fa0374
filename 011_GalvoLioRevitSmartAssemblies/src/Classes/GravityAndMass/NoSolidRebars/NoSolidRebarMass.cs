/*
 * Computes rebar masses ahead of a gravity mass run and answers GetMass from them.
 * PreGravityMassCalculation fills a table by element id, GetMass reads it, and
 * PostGravityMassCalculation empties it, so the calls must come in that order.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.Extentions.GravityPoint;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;

namespace GalvoLio.Revit.SmartAssemblies.Classes.GravityAndMass.NoSolidRebars
{
    /// <summary>
    /// Weighs the assembly's rebars that have no solid (drawn by their bar's line): their length times their type's
    /// Bar Weight (kg/m).
    /// </summary>
    public class NoSolidRebarMass : INoSolidMass
    {
        public const string BarWeightParameter = "Bar Weight";
        private const double MetresPerFoot = 0.3048;

        /// <summary>
        /// Masses keyed by rebar id, filled only between the pre and post calls.
        /// </summary>
        private readonly Dictionary<ElementId, double> _masses = new Dictionary<ElementId, double>();

        public NoSolidRebarMass(AssemblyInstance assembly, DefaultWorkShopmanager conf)
        {
        }

        public void PreGravityMassCalculation(List<Element> members)
        {
            _masses.Clear();
            // Only elements of the rebar category that have no geometry are weighed. Rebars whose
            // type lacks Bar Weight, or that have no curve location, get no entry.
            foreach (var rebar in members.Where(x => x.Category?.Id.Value == (long)BuiltInCategory.OST_Rebar && x.get_Geometry(new Options()) == null))
            {
                var weight = rebar.Document.GetElement(rebar.GetTypeId())?.LookupParameter(BarWeightParameter);
                // Length in feet times 0.3048 gives metres. For example, 10 ft × 0.3048 × 0.888
                // kg/m ≈ 2.71 kg.
                if (weight != null && rebar.Location is LocationCurve curve)
                    _masses[rebar.Id] = curve.Curve.Length * MetresPerFoot * weight.AsDouble();
            }
        }

        public double? GetMass(Element element)
        {
            // Returns null for any element without an entry.
            return _masses.TryGetValue(element.Id, out var mass) ? mass : null;
        }

        public void PostGravityMassCalculation()
        {
            _masses.Clear();
        }
    }
}
