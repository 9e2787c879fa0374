using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.Dto
{
    public class EntryGuidAndName
    {
        public Guid Guid { get; set; }

        public string Name { get; set; }
    }

    /// <summary>
    /// A parameter of the elements as the sort-mark tools offer it. The "by configuration" entry stands
    /// for the parameter that each configuration names.
    /// </summary>
    public class ParamInfo
    {
        public static readonly Guid ByConfigGuid = new Guid("dd830054-fe60-4278-b050-ac0a2368920f");

        public Guid Uid { get; set; }

        public string Name { get; set; }

        public string NameSource { get; set; }

        public ForgeTypeId Type { get; set; }

        public static ParamInfo ByConfig()
        {
            return new ParamInfo { Uid = ByConfigGuid, Name = "", NameSource = "<By configuration>" };
        }

        public static ParamInfo Of(Parameter parameter)
        {
            var name = parameter.Definition.Name;
            return new ParamInfo { Uid = UidOf(name), Name = name, NameSource = name, Type = parameter.Definition.GetDataType() };
        }

        /// <summary>
        /// The same id for the same parameter name, from one run to the next.
        /// </summary>
        public static Guid UidOf(string name)
        {
            using (var md5 = MD5.Create())
                return new Guid(md5.ComputeHash(Encoding.UTF8.GetBytes(name)));
        }
    }

    public class ElementData
    {
        public Element E { get; set; }
    }

    /// <summary>
    /// The elements of a category to mark, their parameters and the one chosen to write into.
    /// </summary>
    public class CategoryParameterData
    {
        public Category Cat { get; set; }

        public BuiltInCategory Bic { get; set; }

        public List<ElementData> Elements { get; set; }

        public List<ParamInfo> Parameters { get; set; }

        public ParamInfo MarkParameter { get; set; }

        /// <summary>
        /// The names of the elements' types, by which a configuration may keep to some of them.
        /// </summary>
        public List<string> AvailableTypeFilters { get; set; } = new List<string>();
    }

    public enum SMSortOrder
    {
        LeftToRightThenBottomToTop,
        BottomToTopThenLeftToRight
    }

    /// <summary>
    /// How the elements of a category are numbered: the parameter the marks go into, the order of the
    /// elements, and the prefix, first number, digits and suffix of each mark.
    /// </summary>
    public class SMConfig
    {
        public string Name { get; set; } = "Default";

        public string Category { get; set; }

        public string ParameterName { get; set; }

        public string Prefix { get; set; } = "";

        public string Suffix { get; set; } = "";

        public int StartNumber { get; set; } = 1;

        public int Digits { get; set; } = 1;

        public SMSortOrder Order { get; set; }

        public string Format(int number)
        {
            return Prefix + number.ToString().PadLeft(Digits, '0') + Suffix;
        }

        /// <summary>
        /// The elements in the order of their place: of their point, of the middle of their line, or of
        /// the middle of their box; those without a place come last.
        /// </summary>
        public List<Element> Sort(IEnumerable<Element> elements)
        {
            var placed = elements.Select(e => new { Element = e, Place = PlaceOf(e) }).ToList();
            var byX = Order == SMSortOrder.LeftToRightThenBottomToTop;
            return placed.Where(p => p.Place != null)
                .OrderBy(p => byX ? p.Place.X : p.Place.Y).ThenBy(p => byX ? p.Place.Y : p.Place.X)
                .Concat(placed.Where(p => p.Place == null))
                .Select(p => p.Element).ToList();
        }

        private static XYZ PlaceOf(Element element)
        {
            switch (element.Location)
            {
                case LocationPoint point:
                    return point.Point;
                case LocationCurve curve:
                    return curve.Curve.Evaluate(0.5, true);
            }
            var box = element.get_BoundingBox(null);
            return box == null ? null : (box.Min + box.Max) / 2;
        }
    }
}
