/*
 * Weighs the members of an assembly and finds their centre of gravity as the mass-weighted mean of
 * the members' centres. A member's mass comes first from the optional INoSolidMass; failing that,
 * it is its first solid's volume times its material's Density. Unless only calculating, the masses
 * are written to the members' and the assembly's parameters. PlaceGravityPoint then moves an
 * existing gravity point among the members, or creates one from a family found in the document or
 * loaded from the library folder. Problems go to a log returned through errors rather than
 * stopping the run.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.UI;
using GalvoLio.ElementUtils;

namespace GalvoLio.Revit.Extentions.GravityPoint
{
    /// <summary>
    /// The mass of elements that have no solid to measure (a rebar drawn as a line): its own way to weigh them.
    /// </summary>
    public interface INoSolidMass
    {
        /// <summary>
        /// The element's mass in kilograms; null when it does not weigh it.
        /// </summary>
        double? GetMass(Element element);
    }

    /// <summary>
    /// The mass of an assembly and its centre of gravity: each member's solid volume times its structural material's
    /// Density parameter (kg/m³), written into the members' and the assembly's mass parameters; the gravity point
    /// family instance is put at the centre.
    /// </summary>
    public static class GravityPointManager
    {
        public const string GravityPointFamilyName = "Gravity Point";
        public const string DensityParameter = "Density";
        /// <summary>
        /// Revit gives Volume in cubic feet, and this converts it to cubic metres. For example, 1
        /// ft³ with a Density value of 7850 gives about 222.29.
        /// </summary>
        private const double CubicMetresPerCubicFoot = 0.028316846592;

        /// <summary>
        /// Which kind of thing was missing for a log entry: the family, a member's density, or a
        /// parameter to write a mass into.
        /// </summary>
        public enum GravityPointMissinCommponent
        {
            GravityPointFamily,
            Material,
            ElementMassParameter,
            AssemblyMassParameter
        }

        /// <summary>
        /// Wraps a log entry's text; ToString returns that text, so the entry reads as the text
        /// wherever it is turned into a string.
        /// </summary>
        public class GravityPointErroLogItemTextData
        {
            public GravityPointErroLogItemTextData(string text)
            {
                Text = text;
            }

            public string Text { get; }

            public override string ToString() => Text;
        }

        /// <summary>
        /// The assembly's mass in kilograms; what could not be weighed or placed is listed in errors. With onlyCalculate
        /// nothing is written; limitGpUpdateOnlyToGpZLvel moves an existing gravity point in height only, and
        /// limitGpUpdateOnlyToGpZLvelAndZeroXYPOint puts it in height over the assembly's origin.
        /// </summary>
        public static double CalculateAssemblyMass(AssemblyInstance assembly, Element mainElement, ref List<Element> members, UIApplication uiApp,
            ref Tuple<AssemblyInstance, List<Tuple<ElementId, Element, GravityPointMissinCommponent, GravityPointErroLogItemTextData>>> errors,
            List<View> views, bool insertGravityPoint, string libraryPath, string elementMassParameterName, string assemblyMassParameterName,
            bool limitGpUpdateOnlyToGpZLvel, bool limitGpUpdateOnlyToGpZLvelAndZeroXYPOint, bool onlyCalculate, Func<Element, Material> funcMaterialElementSelector,
            Func<Element, bool> predicateElementAllowedForMassCalculation, INoSolidMass noSolidRebarMass)
        {
            var log = new List<Tuple<ElementId, Element, GravityPointMissinCommponent, GravityPointErroLogItemTextData>>();
            // errors is replaced on every call with a fresh log tied to this assembly, and the
            // entries added below land in it.
            errors = Tuple.Create(assembly, log);
            var doc = assembly.Document;
            double totalMass = 0;
            XYZ moment = XYZ.Zero;
            foreach (var member in members.Where(x => predicateElementAllowedForMassCalculation == null || predicateElementAllowedForMassCalculation(x)))
            {
                var solid = member.get_Geometry(new Options())?.OfType<Solid>().FirstOrDefault();
                // A non-null INoSolidMass result takes precedence even for a member that has a
                // solid; the solid then only supplies the centre.
                double? mass = noSolidRebarMass?.GetMass(member);
                XYZ centre = solid?.ComputeCentroid();
                if (mass == null && solid != null)
                {
                    var material = funcMaterialElementSelector != null ? funcMaterialElementSelector(member) : GetStructuralMaterial(member);
                    var density = material?.LookupParameter(DensityParameter);
                    // A member with a solid but no material, no Density parameter or an unset one
                    // is logged and left out of the total.
                    if (density == null || !density.HasValue)
                    {
                        log.Add(Tuple.Create(member.Id, member, GravityPointMissinCommponent.Material, new GravityPointErroLogItemTextData(member.Name)));
                        continue;
                    }
                    mass = solid.Volume * CubicMetresPerCubicFoot * density.AsDouble();
                }
                // A member with neither an INoSolidMass result nor a solid is skipped without a
                // log entry.
                if (mass == null)
                    continue;
                // Without a solid, the centre falls back to the bounding box midpoint, and without
                // a box to the assembly's origin. For example, a box from (0,0,0) to (2,4,6) gives
                // (1,2,3).
                if (centre == null)
                {
                    var box = member.get_BoundingBox(null);
                    centre = box == null ? assembly.GetTransform().Origin : (box.Min + box.Max) / 2;
                }
                totalMass += mass.Value;
                // Summing centre times mass lets moment / totalMass give the weighted mean. For
                // example, 10 kg at (0,0,0) and 30 kg at (4,0,0) give a moment of (120,0,0) and a
                // centre of (3,0,0).
                moment += centre * mass.Value;
                // Each member's mass is written as soon as it is found, before the total is known;
                // a failed write is logged and the run goes on.
                if (!onlyCalculate && !member.SetParameterValue(elementMassParameterName, mass.Value))
                    log.Add(Tuple.Create(member.Id, member, GravityPointMissinCommponent.ElementMassParameter, new GravityPointErroLogItemTextData(elementMassParameterName)));
            }
            // When only calculating, or when nothing was weighed, this returns before the assembly
            // parameter or the gravity point is touched, which also keeps the division below off
            // zero.
            if (onlyCalculate || totalMass <= 0)
                return totalMass;
            if (!assembly.SetParameterValue(assemblyMassParameterName, totalMass))
                log.Add(Tuple.Create(assembly.Id, (Element)assembly, GravityPointMissinCommponent.AssemblyMassParameter, new GravityPointErroLogItemTextData(assemblyMassParameterName)));
            if (insertGravityPoint)
                PlaceGravityPoint(assembly, ref members, moment / totalMass, libraryPath, limitGpUpdateOnlyToGpZLvel, limitGpUpdateOnlyToGpZLvelAndZeroXYPOint, log);
            return totalMass;
        }

        private static Material GetStructuralMaterial(Element element)
        {
            // Looks on the instance first and then on its type; the parameter's element id is
            // resolved, and anything that is not a Material gives null.
            var parameter = element.get_Parameter(BuiltInParameter.STRUCTURAL_MATERIAL_PARAM)
                ?? element.Document.GetElement(element.GetTypeId())?.get_Parameter(BuiltInParameter.STRUCTURAL_MATERIAL_PARAM);
            return parameter == null ? null : element.Document.GetElement(parameter.AsElementId()) as Material;
        }

        private static void PlaceGravityPoint(AssemblyInstance assembly, ref List<Element> members, XYZ centre, string libraryPath, bool onlyHeight, bool heightOverOrigin,
            List<Tuple<ElementId, Element, GravityPointMissinCommponent, GravityPointErroLogItemTextData>> log)
        {
            var doc = assembly.Document;
            // A gravity point instance already among the members is reused, so repeated runs move
            // it rather than add another.
            var existing = members.OfType<FamilyInstance>().FirstOrDefault(x => x.Symbol?.Family?.Name == GravityPointFamilyName);
            if (existing != null && existing.Location is LocationPoint point)
            {
                var origin = assembly.GetTransform().Origin;
                // onlyHeight takes precedence over heightOverOrigin. With centre (5,6,7), the
                // point at (1,2,3) and origin (0,0,0): onlyHeight gives (1,2,7), heightOverOrigin
                // alone gives (0,0,7), and neither gives (5,6,7).
                var target = onlyHeight ? new XYZ(point.Point.X, point.Point.Y, centre.Z) : heightOverOrigin ? new XYZ(origin.X, origin.Y, centre.Z) : centre;
                point.Point = target;
                return;
            }
            // The family is looked up in the document first and loaded from libraryPath only when
            // it is absent; the first symbol of the loaded family is used.
            var symbol = new FilteredElementCollector(doc).OfClass(typeof(FamilySymbol)).Cast<FamilySymbol>().FirstOrDefault(x => x.Family?.Name == GravityPointFamilyName);
            if (symbol == null)
            {
                var file = Path.Combine(libraryPath ?? "", GravityPointFamilyName + ".rfa");
                if (File.Exists(file) && doc.LoadFamily(file, out Family family))
                    symbol = doc.GetElement(family.GetFamilySymbolIds().First()) as FamilySymbol;
            }
            if (symbol == null)
            {
                log.Add(Tuple.Create(assembly.Id, (Element)assembly, GravityPointMissinCommponent.GravityPointFamily, new GravityPointErroLogItemTextData(GravityPointFamilyName)));
                return;
            }
            var instance = doc.Create.NewFamilyInstance(centre, symbol, StructuralType.NonStructural);
            // The new instance joins the assembly and the caller's members list, so a later call
            // finds it as the existing point.
            assembly.AddMemberIds(new List<ElementId> { instance.Id });
            members.Add(instance);
        }
    }
}
