using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.TextNote.Persistance;
using GalvoLio.WorkshopDrawings.TextNote.TextNotePossition;

namespace GalvoLio.WorkshopDrawings.Model
{
    /// <summary>
    /// The planes that bound an element (or its dimensions) left, right, above and below in a view.
    /// </summary>
    public class FourBoundingPlanes
    {
        public Plane Left { get; set; }
        public Plane Right { get; set; }
        public Plane Top { get; set; }
        public Plane Bottom { get; set; }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote
{
    /// <summary>
    /// Where a dimension's note goes: beside the dimension line's end, or right under the line.
    /// </summary>
    public enum TextNotePosition
    {
        Nothing,
        BesideDimension,
        RightUnderDimension
    }

    /// <summary>
    /// Where a note is made and how: its point, text, alignment and turn.
    /// </summary>
    public class TextNoteCreationData
    {
        public XYZ Possition { get; set; }
        public string Text { get; set; }
        public TextAlignFlags Alignment { get; set; }
        public double Rotation { get; set; }
    }

    /// <summary>
    /// Makes the notes of dimensions in a view, where the strategy puts them.
    /// </summary>
    public class TextNoteManager
    {
        private readonly TextNoteType _type;
        private readonly View _view;

        public TextNoteManager(TextNoteType type, View view)
        {
            _type = type;
            _view = view;
        }

        public List<TextNoteExtendedInfo> CreatedTextNotes { get; } = new List<TextNoteExtendedInfo>();

        /// <summary>
        /// Makes the note of the dimension on its side; no note for an empty text.
        /// </summary>
        public void CreateTextNote(Dimension dimension, PositionType side, string text, ITextNotePossitionStrategy strategy, Func<Dimension, XYZ> origin, TextNotePosition notePosition)
        {
            if (string.IsNullOrWhiteSpace(text) || _type == null)
                return;
            var data = strategy.GetCreationData(dimension, side, text, _view);
            if (origin != null)
                data.Possition = origin(dimension);
            if (notePosition == TextNotePosition.RightUnderDimension)
                data.Possition -= _view.UpDirection * (_type.LookupParameter(TextNoteType.TextSizeParameter)?.AsDouble() ?? 0) * _view.Scale;
            var options = new TextNoteOptions(_type.Id)
            {
                HorizontalAlignment = data.Alignment == TextAlignFlags.TEF_ALIGN_RIGHT ? HorizontalTextAlignment.Right : HorizontalTextAlignment.Left,
                Rotation = data.Rotation
            };
            var note = Autodesk.Revit.DB.TextNote.Create(_view.Document, _view.Id, data.Possition, data.Text, options);
            var line = (Line)dimension.Curve;
            XYZ along = data.Alignment == TextAlignFlags.TEF_ALIGN_RIGHT ? line.Direction.Negate() : line.Direction;
            CreatedTextNotes.Add(new TextNoteExtendedInfo(note, data.Possition, along, note.Width, side, dimension.DimensionType?.Name, dimension, notePosition));
        }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote.Persistance
{
    /// <summary>
    /// A note made for a dimension, with what its underline needs: where it starts, which way it runs, how wide the
    /// note is (on paper), the side of the element it is on.
    /// </summary>
    public class TextNoteExtendedInfo
    {
        public TextNoteExtendedInfo(Autodesk.Revit.DB.TextNote note, XYZ dimensionOrigin, XYZ textNoteLineDirection, double textNoteWidth, PositionType simplifiedPosition,
            string dimensionTypeName, Dimension dimension, TextNotePosition notePosition)
        {
            TNote = note;
            DimensionOrigin = dimensionOrigin;
            TextNoteLineDirection = textNoteLineDirection;
            TextNoteWidth = textNoteWidth;
            SimplifiedPosition = simplifiedPosition;
            TextNotedDimensionTypeName = dimensionTypeName;
            Dimension = dimension;
            NotePosition = notePosition;
            var line = dimension?.Curve as Line;
            if (line != null && line.IsBound)
            {
                XYZ a = line.GetEndPoint(0), b = line.GetEndPoint(1);
                ClosestDimensionEndPoint = a.DistanceTo(dimensionOrigin) <= b.DistanceTo(dimensionOrigin) ? a : b;
            }
        }

        public Autodesk.Revit.DB.TextNote TNote { get; }
        public XYZ DimensionOrigin { get; }
        public XYZ TextNoteLineDirection { get; }
        public double TextNoteWidth { get; }
        public PositionType SimplifiedPosition { get; }
        public string TextNotedDimensionTypeName { get; }
        public Dimension Dimension { get; }
        public TextNotePosition NotePosition { get; }

        /// <summary>
        /// The end of the dimension line nearest the note; null for an unbound line.
        /// </summary>
        public XYZ ClosestDimensionEndPoint { get; }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote.Settings
{
    /// <summary>
    /// How notes are placed: by the SmartAssemblies default (beside each dimension), short dimensions apart, or all on
    /// the left of the horizontal dimensions with their corners joined.
    /// </summary>
    public enum TextNotePlacementMode
    {
        Default,
        ShortDimensionsApart,
        HorizontalOnLeft
    }

    public static class TextNotePlacementModeExtensions
    {
        public static bool IsDefaultSmartAssemblies(this TextNotePlacementMode mode)
        {
            return mode == TextNotePlacementMode.Default || mode == TextNotePlacementMode.ShortDimensionsApart;
        }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote.TextNotePossition
{
    /// <summary>
    /// Where the note of a dimension goes.
    /// </summary>
    public interface ITextNotePossitionStrategy
    {
        TextNoteCreationData GetCreationData(Dimension dimension, PositionType side, string text, View view);
    }

    /// <summary>
    /// A note at the end of the dimension's line beyond the element: a horizontal dimension's at its right end (left
    /// end when the left corners are joined), a vertical one's at its top end, turned along it.
    /// </summary>
    public class BesideDimensionStrategy : ITextNotePossitionStrategy
    {
        private readonly FourBoundingPlanes _planes;
        private readonly bool _toLeft;
        private readonly bool _toBottom;

        public BesideDimensionStrategy(FourBoundingPlanes planes, bool toLeft, bool toBottom)
        {
            _planes = planes;
            _toLeft = toLeft;
            _toBottom = toBottom;
        }

        public TextNoteCreationData GetCreationData(Dimension dimension, PositionType side, string text, View view)
        {
            var line = (Line)dimension.Curve;
            bool vertical = Math.Abs(line.Direction.DotProduct(view.UpDirection)) > 0.5;
            Plane end = vertical ? (_toBottom ? _planes.Bottom : _planes.Top) : (_toLeft ? _planes.Left : _planes.Right);
            XYZ origin = line.IsBound ? line.GetEndPoint(0) : line.Origin;
            XYZ point = end == null ? origin : origin - end.Normal * (origin - end.Origin).DotProduct(end.Normal);
            return new TextNoteCreationData
            {
                Possition = point,
                Text = text,
                Alignment = vertical ? TextAlignFlags.TEF_ALIGN_LEFT : (_toLeft ? TextAlignFlags.TEF_ALIGN_RIGHT : TextAlignFlags.TEF_ALIGN_LEFT),
                Rotation = vertical ? Math.PI / 2 : 0
            };
        }
    }

    /// <summary>
    /// Picks where notes go from the placement mode and the corners that are joined.
    /// </summary>
    public abstract class TexNotePositionStrategyPickerBase
    {
        protected readonly View _view;
        protected readonly FourBoundingPlanes _elementPlanes;
        protected readonly FourBoundingPlanes _lastDimensionsPlanes;

        protected TexNotePositionStrategyPickerBase(View view, FourBoundingPlanes elementPlanes, FourBoundingPlanes lastDimensionsPlanes)
        {
            _view = view;
            _elementPlanes = elementPlanes;
            _lastDimensionsPlanes = lastDimensionsPlanes;
        }

        protected abstract Settings.TextNotePlacementMode GetTextNotePlacementMode();
        protected abstract bool IsJoinCorners();
        protected abstract bool IsJoinTopCorner();
        protected abstract bool IsJoinBottomCorner();
        protected abstract bool IsJoinLeftCorner();
        protected abstract bool IsJoinRightCorner();

        /// <summary>
        /// With joined corners the notes go to the far side of the outermost dimensions, at the free corner; else
        /// beside the element.
        /// </summary>
        public ITextNotePossitionStrategy GetStrategy()
        {
            bool joined = IsJoinCorners();
            var planes = joined && _lastDimensionsPlanes != null ? _lastDimensionsPlanes : _elementPlanes;
            bool toLeft = GetTextNotePlacementMode() == Settings.TextNotePlacementMode.HorizontalOnLeft || (joined && IsJoinRightCorner() && !IsJoinLeftCorner());
            bool toBottom = joined && IsJoinTopCorner() && !IsJoinBottomCorner();
            return new BesideDimensionStrategy(planes, toLeft, toBottom);
        }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote.Underline
{
    /// <summary>
    /// Gives a note's underline the line style its dimension's type names.
    /// </summary>
    public interface IDetailLineStyleSetter
    {
        void SetDetailLineStyleIfNeeded(DetailCurve detailCurve, string dimensionTypeName);
    }

    /// <summary>
    /// The line style named as the dimension's type, when the model has one; else the line keeps its style.
    /// </summary>
    public class DetailLineStyleSetter : IDetailLineStyleSetter
    {
        public void SetDetailLineStyleIfNeeded(DetailCurve detailCurve, string dimensionTypeName)
        {
            var style = new FilteredElementCollector(detailCurve.Document).OfClass(typeof(GraphicsStyle)).FirstOrDefault(x => x.Name == dimensionTypeName) as GraphicsStyle;
            if (style != null)
                detailCurve.LineStyle = style;
        }
    }

    public static class TextNoteManagerSmartDimensions
    {
        /// <summary>
        /// The elements a dimension measures, but the main element: those that a note counts.
        /// </summary>
        public static List<Element> GetElementsInDimensionForCountPurposes(Dimension dimension, Element mainElement)
        {
            return dimension.References.Cast<Reference>().Select(x => dimension.Document.GetElement(x.ElementId))
                .Where(x => x != null && x.Id != mainElement?.Id).GroupBy(x => x.Id).Select(x => x.First()).ToList();
        }
    }
}

namespace GalvoLio.WorkshopDrawings.TextNote.TextNoteFormula.TextNoteFormultmp
{
    /// <summary>
    /// On which of two sides a kind of dimension goes: the side, and whether it may go to the opposite one.
    /// </summary>
    public class TopOrBottomLeftOrRightConfig
    {
        public TopOrBottomLeftOrRightConfig()
        {
        }

        public TopOrBottomLeftOrRightConfig(PositionType side, bool allowOpposite)
        {
            Side = side;
            AllowOpposite = allowOpposite;
        }

        public PositionType Side { get; set; }
        public bool AllowOpposite { get; set; }
    }
}

namespace GalvoLio.WorkshopDrawings.Features.TextNoteFormula
{
    /// <summary>
    /// The parts a dimension's mark is made of.
    /// </summary>
    public enum DimensionMarkMajorItemType
    {
        Quantity,
        DimensionType,
        Suffix
    }
}
