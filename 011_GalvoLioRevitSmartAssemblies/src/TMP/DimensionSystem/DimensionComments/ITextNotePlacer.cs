/*
 * Declares the contract for making the notes of one kind of dimension. It also holds a subclass of
 * the default note maker that moves the note of a dimension that is short on paper to the other
 * side. Its joiner takes the outermost horizontal and vertical dimension for each corner turned on
 * in the settings. It draws detail lines from each dimension line's nearer end to where the two
 * lines cross. It records every line drawn and every pair joined, adding to the same lists on each
 * call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.TextNote.Persistance;
using GalvoLio.WorkshopDrawings.TextNote.Underline;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.DimensionComments
{
    /// <summary>
    /// Makes the notes of the dimensions of one kind, for the item their priority names.
    /// </summary>
    public interface ITextNotePlacer
    {
        List<TextNoteExtendedInfo> CreateTextNotes(List<DimensionInfo> dimensionsToAnnotate, DimensioningType dimType, DimensionableItemType priorityType);
    }

    /// <summary>
    /// The default notes, but a dimension too short for its note has it on the other side.
    /// </summary>
    public class ShortDimensionTextNoteAnnotater : SmartAssembliesDefaultTextNoteAnnotater
    {
        /// <summary>
        /// The base class receives the view as well; this copy is used for its scale.
        /// </summary>
        private readonly ViewSection _view;

        public ShortDimensionTextNoteAnnotater(FourBoundingPlanes elementPlanes, FourBoundingPlanes lastDimensionsPlanes, SmartAssembliesSettingsVM settings, TextNoteType tnType, ViewSection view,
            Func<Dimension, List<Element>> getElementsInDimensionForCountPurposes, ISmartDimensionsAvailableParameterFilters documentParametersProvider)
            : base(elementPlanes, lastDimensionsPlanes, settings, tnType, view, getElementsInDimensionForCountPurposes, documentParametersProvider)
        {
            _view = view;
        }

        /// <summary>
        /// Shorter on paper than a line of text is high three times over: the note goes to the other side.
        /// </summary>
        protected override bool FlipNoteSpecialCaseShortDimension(DimensionInfo dim, PriorityItemOnOff<DimensionableItemType> priorityItem, bool isHorizontal, Dimension dimDimension, bool flipNote)
        {
            // Value is null on a dimension with several segments; then the segment values are
            // summed, with a null segment counting as zero. Revit lengths are in feet.
            double length = dimDimension.Value ?? dimDimension.Segments.Cast<DimensionSegment>().Sum(x => x.Value ?? 0);
            // Dividing by the view scale gives the length on paper; 3 * 3 / 304.8 feet is 9 mm.
            // Example: 0.5 ft (152.4 mm) at scale 50 gives about 3 mm on paper, so the note flips.
            if (length / _view.Scale < 3 * 3 / 304.8)
                return !flipNote;
            // Long enough dimensions are left to the base class's rules.
            return base.FlipNoteSpecialCaseShortDimension(dim, priorityItem, isHorizontal, dimDimension, flipNote);
        }
    }

    /// <summary>
    /// Closes the corners the settings name between the outermost horizontal and vertical dimensions: each line is drawn
    /// on to where they meet.
    /// </summary>
    public class DimensionByCornerJoinerSmartAssemblies
    {
        private readonly ViewSection _view;
        private readonly SmartAssembliesSettingsVM _settings;
        private readonly FourBoundingPlanes _elementPlanes;
        /// <summary>
        /// May be null; then the lines keep their default style.
        /// </summary>
        private readonly IDetailLineStyleSetter _detailLineStyleSetter;

        public DimensionByCornerJoinerSmartAssemblies(ViewSection view, SmartAssembliesSettingsVM settings, FourBoundingPlanes elementPlanes, IDetailLineStyleSetter detailLineStyleSetter)
        {
            _view = view;
            _settings = settings;
            _elementPlanes = elementPlanes;
            _detailLineStyleSetter = detailLineStyleSetter;
        }

        public List<Element> CreatedCorners { get; } = new List<Element>();

        /// <summary>
        /// The horizontal and the vertical dimension of each joined corner.
        /// </summary>
        public List<Tuple<ElementId, ElementId>> JoinedDimesions { get; } = new List<Tuple<ElementId, ElementId>>();

        /// <summary>
        /// Top and bottom corners take their horizontal dimension from the horizontal list; left
        /// and right corners take their vertical dimension from the vertical list. The same
        /// outermost dimension can therefore take part in two corners.
        /// </summary>
        public void JoinDimensionsByCorner(List<DimensionInfo> horizontal, List<DimensionInfo> vertical)
        {
            var notes = _settings.DimesnionPrioritys.NotePositioningSettings;
            // The master switch; when it is off, none of the four corner flags are read.
            if (!notes.JoinDimensionCorners)
                return;
            if (notes.JoinTopRightCorner)
                Join(Outermost(horizontal, PositionType.Top, _view.UpDirection), Outermost(vertical, PositionType.Right, _view.RightDirection));
            if (notes.JoinTopLeftCorner)
                Join(Outermost(horizontal, PositionType.Top, _view.UpDirection), Outermost(vertical, PositionType.Left, _view.RightDirection.Negate()));
            if (notes.JoinBottomRightCorner)
                Join(Outermost(horizontal, PositionType.Bottom, _view.UpDirection.Negate()), Outermost(vertical, PositionType.Right, _view.RightDirection));
            if (notes.JoinBottomLeftCorner)
                Join(Outermost(horizontal, PositionType.Bottom, _view.UpDirection.Negate()), Outermost(vertical, PositionType.Left, _view.RightDirection.Negate()));
        }

        /// <summary>
        /// Only dimensions drawn as a Line and whose Position flags include the side are
        /// candidates. The one whose origin lies farthest along the outward direction wins.
        /// Example: top dimensions with origins at up-coordinates 2 and 3 give the one at 3. No
        /// candidate gives null.
        /// </summary>
        private static DimensionInfo Outermost(List<DimensionInfo> dimensions, PositionType side, XYZ outward)
        {
            return dimensions.Where(x => x.Dimension?.Curve is Line && (x.Position & side) != 0)
                .OrderByDescending(x => ((Line)x.Dimension.Curve).Origin.DotProduct(outward)).FirstOrDefault();
        }

        private void Join(DimensionInfo horizontal, DimensionInfo vertical)
        {
            // A corner that lacks a dimension on either side is skipped.
            if (horizontal == null || vertical == null)
                return;
            var a = (Line)horizontal.Dimension.Curve;
            var b = (Line)vertical.Dimension.Curve;
            // Both lines are extended to unbound lines, so the corner is found even when it lies
            // beyond the drawn ends.
            XYZ corner = GalvoLio.Geometry.IntersectionUtils.GetCurvesIntersectionPoint(
                Line.CreateUnbound(a.IsBound ? a.GetEndPoint(0) : a.Origin, a.Direction), Line.CreateUnbound(b.IsBound ? b.GetEndPoint(0) : b.Origin, b.Direction));
            // When the helper finds no crossing point, nothing is drawn for this corner.
            if (corner == null)
                return;
            foreach (var line in new[] { a, b })
            {
                // For a bound line, the end nearer the corner; for an unbound line, its origin.
                XYZ near = line.IsBound ? (line.GetEndPoint(0).DistanceTo(corner) < line.GetEndPoint(1).DistanceTo(corner) ? line.GetEndPoint(0) : line.GetEndPoint(1)) : line.Origin;
                // A line that already reaches the corner gets no extension.
                if (near.IsAlmostEqualTo(corner))
                    continue;
                // This changes the document, so like any Revit change it needs an open
                // transaction.
                var curve = _view.Document.Create.NewDetailCurve(_view, Line.CreateBound(near, corner));
                // Both new lines are styled by the horizontal dimension's type name.
                _detailLineStyleSetter?.SetDetailLineStyleIfNeeded(curve, horizontal.Dimension.DimensionType?.Name);
                CreatedCorners.Add(curve);
            }
            // The pair is recorded even when neither line needed an extension.
            JoinedDimesions.Add(Tuple.Create(horizontal.Dimension.Id, vertical.Dimension.Id));
        }
    }
}
