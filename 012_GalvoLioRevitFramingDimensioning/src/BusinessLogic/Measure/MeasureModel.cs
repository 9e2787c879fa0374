using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using GalvoLio.Common.ValueProviders.Interfaces;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model
{
    /// <summary>
    /// What a dimension the tools made measures.
    /// </summary>
    public enum FrameDimensionInstanceType
    {
        Frming_DIMENSION_ALONG_SHAPE,
        Frming_DIMENSION_ACROSS_SHAPE
    }
}

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure
{
    /// <summary>
    /// The settings of the dimensioning rule a dimension was made by: whether it is a total, and its note.
    /// </summary>
    public class MeasurementSettingsFromDimensionConfig
    {
        public bool IsTotalDimension { get; set; }
        public TextNoteData TextNoteData { get; set; }
    }

    public class TextNoteData
    {
        public string TextNoteText { get; set; }
        public MainTextNoteSettings MainTextNoteSettings { get; set; }
    }

    public class MainTextNoteSettings
    {
        /// <summary>
        /// The note's text with {Quantity} and {Length} in it.
        /// </summary>
        public string Formula { get; set; }
        public TextNoteSettings TextNoteSettings { get; set; }
    }

    public class TextNoteSettings
    {
        public TextNoteTypeReference TextNoteType { get; set; }
    }

    public class TextNoteTypeReference
    {
        /// <summary>
        /// The unique id of the text note type.
        /// </summary>
        public string Id { get; set; }
    }

    /// <summary>
    /// Reads the rule settings a dimension keeps (those a dimensioning rule wrote on it); null for any other.
    /// </summary>
    public class DimensionSettingsPersister : IValueProvider<Element, MeasurementSettingsFromDimensionConfig>
    {
        private static readonly Guid SchemaGuid = new Guid("3A51C6D2-9B07-4F18-8E2C-5D6A7B8C9E01");

        public MeasurementSettingsFromDimensionConfig Provide(Element input)
        {
            var schema = Schema.Lookup(SchemaGuid);
            if (schema == null || input == null)
                return null;
            var entity = input.GetEntity(schema);
            if (!entity.IsValid())
                return null;
            return new MeasurementSettingsFromDimensionConfig
            {
                IsTotalDimension = entity.Get<string>("IsTotalDimension") == "True",
                TextNoteData = new TextNoteData
                {
                    TextNoteText = entity.Get<string>("TextNoteText"),
                    MainTextNoteSettings = new MainTextNoteSettings
                    {
                        Formula = entity.Get<string>("Formula"),
                        TextNoteSettings = new TextNoteSettings { TextNoteType = new TextNoteTypeReference { Id = entity.Get<string>("TextNoteType") } }
                    }
                }
            };
        }
    }
}

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.DTOs
{
    /// <summary>
    /// A dimension of a dimensioning rule, and how it is measured.
    /// </summary>
    public class DimensionMeasure
    {
        public Measurement Measurement { get; set; } = new Measurement();
    }

    public class Measurement
    {
        public bool CreateTextNotes { get; set; } = true;
    }
}

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure
{
    /// <summary>
    /// The running assembly dimensioning's transaction, for the steps that have to commit on the way.
    /// </summary>
    public static class AssemblyDimensionManager
    {
        public static Transaction SmartAssembliesTransaction { get; set; }
    }

    /// <summary>
    /// A rebar to dimension, with the line it is measured by when it overlaps others.
    /// </summary>
    public class RebarPredimensionInfo
    {
        public Element RebarOrRebarInSystem { get; set; }
        public RebarOverlapInfo OverlapInfo { get; set; } = new RebarOverlapInfo();
    }

    public class RebarOverlapInfo
    {
        public Curve LineRepresentingForPriority { get; set; }
    }

    /// <summary>
    /// How cuts are sorted before they are dimensioned: along the element, or left and right apart.
    /// </summary>
    public class CutSorterConfig
    {
        public CutSorterConfig()
        {
        }

        public CutSorterConfig(bool leftRight)
        {
            LeftRight = leftRight;
        }

        public bool LeftRight { get; set; }
    }

    /// <summary>
    /// The kinds of item, in the order they are dimensioned.
    /// </summary>
    public class DimensionableItemPrioritys
    {
        public List<DimensionableItemType> Items { get; set; } = Enum.GetValues(typeof(DimensionableItemType)).Cast<DimensionableItemType>().ToList();
    }
}

namespace GalvoLio.Revit.FramingDimensioning.DataAccess.EntityRepository
{
    /// <summary>
    /// A dimension (or another annotation) the tools made in a view.
    /// </summary>
    public class ViewDimensionInstance
    {
        public ViewDimensionInstance(FrameDimensionInstanceType type, Element element)
        {
            Type = type;
            Element = element;
        }

        public FrameDimensionInstanceType Type { get; }
        public Element Element { get; }
    }

    /// <summary>
    /// The annotations the tools made in a view, kept on the view (so that an update finds and replaces them).
    /// </summary>
    public class ViewDimensions
    {
        private static readonly Guid SchemaGuid = new Guid("8E3F2A61-4C7B-4D95-A0B8-1F2E3D4C5B67");
        private const string FieldName = "Instances";

        public List<ViewDimensionInstance> DimensionInstances { get; } = new List<ViewDimensionInstance>();

        public static ViewDimensions GetViewDimensions(View view)
        {
            var result = new ViewDimensions();
            var entity = view.GetEntity(GetSchema());
            if (!entity.IsValid())
                return result;
            foreach (var pair in entity.Get<IDictionary<string, string>>(FieldName))
            {
                var element = view.Document.GetElement(new ElementId(long.Parse(pair.Key, CultureInfo.InvariantCulture)));
                if (element != null)
                    result.DimensionInstances.Add(new ViewDimensionInstance((FrameDimensionInstanceType)Enum.Parse(typeof(FrameDimensionInstanceType), pair.Value), element));
            }
            return result;
        }

        public void Persist(View view)
        {
            var entity = new Entity(GetSchema());
            entity.Set<IDictionary<string, string>>(FieldName, DimensionInstances.Where(x => x.Element.IsValidObject)
                .GroupBy(x => x.Element.Id).ToDictionary(x => x.Key.Value.ToString(CultureInfo.InvariantCulture), x => x.First().Type.ToString()));
            view.SetEntity(entity);
        }

        private static Schema GetSchema()
        {
            var schema = Schema.Lookup(SchemaGuid);
            if (schema != null)
                return schema;
            var builder = new SchemaBuilder(SchemaGuid);
            builder.SetSchemaName("ViewDimensions");
            builder.AddMapField(FieldName, typeof(string), typeof(string));
            return builder.Finish();
        }
    }
}

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Manager
{
    /// <summary>
    /// Keeps the dimensions one dimensioning makes in a view.
    /// </summary>
    public class DimensionPersister
    {
        public List<Dimension> Dimensions { get; } = new List<Dimension>();
    }
}

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Geometry.Utilities
{
    public static class DimensionUtils
    {
        /// <summary>
        /// Moves the second dimension's line to lie the distance (paper feet at the view's scale, at least one text
        /// height) beyond the first along the push vector; gives out how far it moved.
        /// </summary>
        public static XYZ ChangeDimensionOffsetFromAnotherDimension(Dimension first, Dimension second, XYZ pushVector, double distance, int scale, XYZ viewDirection)
        {
            var push = pushVector.Normalize();
            double gap = Math.Max(distance, 5 / 304.8) * scale;
            double firstAt = ((Line)first.Curve).Origin.DotProduct(push);
            double secondAt = ((Line)second.Curve).Origin.DotProduct(push);
            XYZ move = push * (firstAt + gap - secondAt);
            ElementTransformUtils.MoveElement(second.Document, second.Id, move);
            return move;
        }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote.TextNoteFormula
{
    /// <summary>
    /// Writes a dimension's note from a formula: {Quantity} becomes the number of elements of the rule's category the
    /// dimension counts (all when the category is -1), {Length} its measured value, {Text} the rule's text.
    /// </summary>
    public class TextNoteFormulaEvaluator
    {
        public string GetDimensionComment(Dimension dimension, string formula, string text, Func<Dimension, List<Element>> getElementsForCount, long categoryId, int groupId, bool isPartial)
        {
            if (string.IsNullOrEmpty(formula))
                return text ?? "";
            var elements = getElementsForCount?.Invoke(dimension) ?? new List<Element>();
            if (categoryId != -1)
                elements = elements.Where(x => x.Category?.Id.Value == categoryId).ToList();
            return formula.Replace("{Quantity}", elements.Count.ToString(CultureInfo.InvariantCulture))
                .Replace("{Length}", (dimension.Value ?? 0).ToString("0.###", CultureInfo.InvariantCulture))
                .Replace("{Text}", text ?? "");
        }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote
{
    using GalvoLio.WorkshopDrawings.TextNote.TextNoteFormula;

    public class TextNoteFormuleEvaluatorFactory
    {
        public TextNoteFormuleEvaluatorFactory(Document document, ISmartDimensionsAvailableParameterFilters filters)
        {
        }

        public TextNoteFormulaEvaluator Create()
        {
            return new TextNoteFormulaEvaluator();
        }
    }
}
