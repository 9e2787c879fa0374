// Stand-in for the Revit API: text notes and detail lines, the annotations a view owns.
//   <element id="30" class="TextNoteType" name="2.5mm"><param name="Text Size" storage="Double" value="0.0082"/></element>
//   <element id="31" class="TextNote" type="30" ownerView="10" text="A1"><point at="1,0,2"/></element>
//   <element id="32" class="DetailLine" ownerView="10"><line start="0,0,0" end="1,0,0"/></element>
// A note's size on paper is its type's Text Size (feet) high and 0.6 of that wide a character.
using System;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public enum TextAlignFlags { TEF_ALIGN_TOP = 0, TEF_ALIGN_LEFT = 64, TEF_ALIGN_RIGHT = 128, TEF_ALIGN_CENTER = 256, TEF_ALIGN_BOTTOM = 512, TEF_ALIGN_MIDDLE = 1024 }

    public enum HorizontalTextAlignment { Left = 0, Center = 1, Right = 2 }

    public partial class TextNoteType : ElementType
    {
        public const string TextSizeParameter = "Text Size";

        internal double TextSize => LookupParameter(TextSizeParameter)?.AsDouble() ?? 3 / 304.8;
    }

    public partial class TextNoteOptions
    {
        public TextNoteOptions(ElementId typeId) { TypeId = typeId; }
        public ElementId TypeId { get; set; }
        public HorizontalTextAlignment HorizontalAlignment { get; set; }
        public double Rotation { get; set; }
    }

    public partial class TextNote : Element
    {
        private string _text = "";

        internal TextNote()
        {
            AddParameter(LabelUtils.GetLabelFor(BuiltInParameter.TEXT_ALIGN_HORZ), StorageType.Integer, (int)TextAlignFlags.TEF_ALIGN_LEFT, BuiltInParameter.TEXT_ALIGN_HORZ);
            AddParameter(LabelUtils.GetLabelFor(BuiltInParameter.TEXT_ALIGN_VERT), StorageType.Integer, (int)TextAlignFlags.TEF_ALIGN_TOP, BuiltInParameter.TEXT_ALIGN_VERT);
        }

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_TextNotes;

        public string Text
        {
            get => _text;
            set { Document?.CheckModifiable(); _text = value ?? ""; }
        }

        public TextNoteType TextNoteType => Document?.GetElement(GetTypeId()) as TextNoteType;

        /// <summary>The note's height on paper: a line of its type's text size for each line of text.</summary>
        public double Height => (TextNoteType?.TextSize ?? 3 / 304.8) * Math.Max(1, _text.Split('\n').Length);

        /// <summary>The note's width on paper: its longest line.</summary>
        public double Width => (TextNoteType?.TextSize ?? 3 / 304.8) * 0.6 * _text.Split('\n').Max(l => l.Length);

        public static TextNote Create(Document document, ElementId viewId, XYZ position, string text, ElementId typeId) =>
            Create(document, viewId, position, text, new TextNoteOptions(typeId));

        public static TextNote Create(Document document, ElementId viewId, XYZ position, string text, TextNoteOptions options)
        {
            if (!(document.GetElement(options.TypeId) is TextNoteType))
                throw new Exceptions.ArgumentException("The type is not a text note type.");
            var note = new TextNote { _text = text ?? "", OwnerViewId = viewId, Location = new LocationPoint(position) { Rotation = options.Rotation } };
            note.SetTypeId(options.TypeId);
            note.get_Parameter(BuiltInParameter.TEXT_ALIGN_HORZ)._value = (int)(options.HorizontalAlignment == HorizontalTextAlignment.Right ? TextAlignFlags.TEF_ALIGN_RIGHT
                : options.HorizontalAlignment == HorizontalTextAlignment.Center ? TextAlignFlags.TEF_ALIGN_CENTER : TextAlignFlags.TEF_ALIGN_LEFT);
            return document.AddElement(note);
        }

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            _text = ((TextNote)source)._text;
        }

        internal override void ReadXml(XElement xml) => _text = (string)xml.Attribute("text") ?? "";

        internal override void WriteXml(XElement xml) => xml.SetAttributeValue("text", _text);
    }

    /// <summary>A line drawn in one view.</summary>
    public partial class DetailCurve : CurveElement
    {
        public GraphicsStyle LineStyle
        {
            get => Document?.GetElement(_lineStyleId) as GraphicsStyle;
            set { Document?.CheckModifiable(); _lineStyleId = value?.Id ?? ElementId.InvalidElementId; }
        }

        private ElementId _lineStyleId = ElementId.InvalidElementId;

        internal override void ReadXml(XElement xml) => _lineStyleId = new ElementId((long?)xml.Attribute("lineStyle") ?? -1);

        internal override void WriteXml(XElement xml)
        {
            if (_lineStyleId != ElementId.InvalidElementId)
                xml.SetAttributeValue("lineStyle", _lineStyleId.Value);
        }
    }

    public partial class DetailLine : DetailCurve
    {
    }

    /// <summary>A line style (model file: class GraphicsStyle, its name).</summary>
    public partial class GraphicsStyle : Element
    {
    }
}

namespace Autodesk.Revit.Creation
{
    using Autodesk.Revit.DB;

    public partial class Document
    {
        /// <summary>A line drawn in the view (owned by it).</summary>
        public DetailCurve NewDetailCurve(View view, Curve geometryCurve) =>
            _document.AddElement(new DetailLine { Location = new LocationCurve(geometryCurve), OwnerViewId = view.Id });
    }
}
