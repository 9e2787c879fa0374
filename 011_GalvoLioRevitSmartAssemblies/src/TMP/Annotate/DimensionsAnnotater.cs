/*
 * Turns a set of placed dimensions into annotations: text notes, underlines beneath those notes,
 * and detail lines joining horizontal and vertical dimension chains at corners. The public entry
 * picks one of two sequences from the saved placement mode. The standard one annotates every
 * dimension and then joins corners. The other joins corners first, so that joined dimensions can
 * be left out of the text notes. Both pass a dimension list to CreateTextNotes, which builds a
 * note placer for the current mode and runs it over a fixed series of dimensioning and item types.
 * The settings, view, bounding planes and smart-dimension list are captured at construction and
 * shared by every step.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.DTOs;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.DimensionComments;
using GalvoLio.Utilities.Extensions;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.WorkshopDrawings.TextNote.Persistance;
using GalvoLio.WorkshopDrawings.TextNote.Settings;
using GalvoLio.WorkshopDrawings.TextNote.TextNotePossition;
using GalvoLio.WorkshopDrawings.TextNote.Underline;
using Autodesk.Revit.DB;
using Castle.Components.DictionaryAdapter;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Annotate
{
    public class DimensionsAnnotater
    {
        private readonly SmartAssembliesSettingsVM _settings;
        /// <summary>
        /// Not readonly because CreateTextNotes replaces it with a new placer on every call.
        /// </summary>
        private ITextNotePlacer _textNotePlacer;
        /// <summary>
        /// Built once in the constructor from the same view, settings and planes; it is asked for a
        /// strategy only in the non-default placement mode.
        /// </summary>
        private readonly TexNotePositionStrategyPickerSmartAssemblies _textNotepositionStrategyPicker;
        private readonly IDetailLineStyleSetter _detailLineStyleSetter;
        private readonly FourBoundingPlanes _elementPlanes;
        private readonly FourBoundingPlanes _lastDimensionsPlanes;
        private ISmartDimensionsAvailableParameterFilters _documentParametersProvider;
        private readonly ViewSection _view;
        /// <summary>
        /// Pairs each smart dimension with its measure; CreateTextNotes matches these against
        /// incoming dimensions by element id to decide which of them get notes.
        /// </summary>
        private List<Tuple<Dimension, DimensionMeasure>> _smartDimensions;

        public DimensionsAnnotater(SmartAssembliesSettingsVM settings, FourBoundingPlanes elementPlanes, FourBoundingPlanes lastDimensionsPlanes, ViewSection view, IDetailLineStyleSetter detailLineStyleSetter, ISmartDimensionsAvailableParameterFilters documentParametersProvider, List<Tuple<Dimension, DimensionMeasure>> smartDimensions)
        {
            _documentParametersProvider = documentParametersProvider;
            _settings = settings;
            _elementPlanes = elementPlanes;
            _lastDimensionsPlanes = lastDimensionsPlanes;
            _view = view;
            _textNotepositionStrategyPicker = new TexNotePositionStrategyPickerSmartAssemblies(view, settings, elementPlanes, lastDimensionsPlanes);
            _detailLineStyleSetter = detailLineStyleSetter;
            // A null list becomes empty, so the filter in CreateTextNotes then keeps every
            // dimension, since none matches a smart dimension.
            this._smartDimensions = smartDimensions ?? new EditableList<Tuple<Dimension, DimensionMeasure>>();
        }

        /// <summary>
        /// Returns the underline and corner elements created; the text notes themselves are not
        /// added to this list by either path. When text notes are switched off in settings, nothing
        /// is created and the list is empty.
        /// </summary>
        public List<Element> CreateTextNotesJoinCornersAndTexNoteLines(Element mainElement, List<DimensionInfo> all, List<DimensionInfo> allHor, List<DimensionInfo> allVer)
        {
            var createdElements = new List<Element>();
            // Any exception is swallowed. Because createdElements is assigned only after the
            // chosen path returns, a failure inside it yields the empty list even if some elements
            // were already created.
            try
            {
                if (_settings.DimesnionPrioritys.CreateTextNotes)
                {
                    if (!_settings.DimesnionPrioritys.NotePositioningSettings.TextNotePositionSetings.TextNotePlacementMode.IsDefaultSmartAssemblies())
                        createdElements = HorizontalOnLeftJoinCornersWay(mainElement, all, allHor, allVer);
                    else
                        createdElements = StandartWay(mainElement, all, allHor, allVer);
                }
            }
            catch
            {
            }

            return createdElements;
        }

        /// <summary>
        /// Annotates every dimension first, then underlines the placed notes, then joins corners;
        /// corner joining here does not affect which dimensions get notes.
        /// </summary>
        private List<Element> StandartWay(Element mainElement, List<DimensionInfo> all, List<DimensionInfo> allHor, List<DimensionInfo> allVer)
        {
            List<Element> createdElements = new List<Element>();
            // Binds mainElement into the element lookup the placer uses for each dimension.
            Func<Dimension, List<Element>> getElementsInDimensionForCountPurposes = (Dimension dim) => TextNoteManagerSmartDimensions.GetElementsInDimensionForCountPurposes(dim, mainElement);
            var placedDimensionInfos = CreateTextNotes(all, getElementsInDimensionForCountPurposes);

            // Needs the infos returned by CreateTextNotes, so it must run after the notes are
            // placed.
            TexNoteUnderlinePlacerSmartAssemblies underlinePlacer = new(_view, _settings, placedDimensionInfos, _detailLineStyleSetter);
            var underlines = underlinePlacer.CreateTextNoteLines();
            createdElements.AddRange(underlines);

            DimensionByCornerJoinerSmartAssemblies cornerJoiner = new DimensionByCornerJoinerSmartAssemblies(_view, _settings, _elementPlanes, _detailLineStyleSetter);
            cornerJoiner.JoinDimensionsByCorner(allHor, allVer);
            createdElements.AddRange(cornerJoiner.CreatedCorners);
            return createdElements;
        }
        /// <summary>
        /// Joins corners before placing notes, because the joined pairs found here are needed to
        /// filter the dimensions that receive notes.
        /// </summary>
        private List<Element> HorizontalOnLeftJoinCornersWay(Element mainElement, List<DimensionInfo> all, List<DimensionInfo> allHor, List<DimensionInfo> allVer)
        {
            var createdElements = new List<Element>();
            DimensionByCornerJoinerSmartAssemblies cornerJoiner = new DimensionByCornerJoinerSmartAssemblies(_view, _settings, _elementPlanes, _detailLineStyleSetter);
            cornerJoiner.JoinDimensionsByCorner(allHor, allVer);
            createdElements.AddRange(cornerJoiner.CreatedCorners);

            List<DimensionInfo> managDimensions = all;
            if(_settings.DimesnionPrioritys.NotePositioningSettings.TextNotePositionSetings.DeleteVerticalIfJoinedByCornerWithHorizontal)
            {
                // Drops every dimension whose id appears as Item2 of a joined pair. For example,
                // all = {A, B, C} with one joined pair (X, B) leaves {A, C}.
                managDimensions = all.Where(x => cornerJoiner.JoinedDimesions.All(joinedByCorner => joinedByCorner.Item2 != x.Dimension.Id)).ToList();
            }
            if (_settings.DimesnionPrioritys.NotePositioningSettings.TextNotePositionSetings.DoNotPlaceVerticalTextNotes)
            {
                // Further drops any dimension that is also in allVer; continuing the example, if C
                // is vertical, only {A} remains.
                managDimensions = managDimensions.Where(dim => allVer.All(vert => dim.Dimension.Id != vert.Dimension.Id)).ToList();
            }

            Func<Dimension, List<Element>> getElementsInDimensionForCountPurposes = (Dimension dim) => TextNoteManagerSmartDimensions.GetElementsInDimensionForCountPurposes(dim, mainElement);
            var managed = CreateTextNotes(managDimensions, getElementsInDimensionForCountPurposes);

            TexNoteUnderlinePlacerSmartAssemblies underlinePlacer = new(_view, _settings, managed, _detailLineStyleSetter);
            var underlines = underlinePlacer.CreateTextNoteLines();
            createdElements.AddRange(underlines);
            return createdElements;
        }

        private List<TextNoteExtendedInfo> CreateTextNotes(List<DimensionInfo> dimensionsToAnnotate, Func<Dimension, List<Element>> getElementsInDimensionForCountPurposes)
        {
            // Keeps a dimension when a matching smart dimension has CreateTextNotes set, or when
            // no smart dimension shares its id. A dimension whose only matches have the flag off
            // is dropped. Ids are compared through IntOrLong, not as ElementId objects.
            dimensionsToAnnotate = dimensionsToAnnotate.Where(x => _smartDimensions.Any(y => y.Item1.Id.IntOrLong() == x.Dimension.Id.IntOrLong() && y.Item2.Measurement.CreateTextNotes)
                                                                   || _smartDimensions.All(y => y.Item1.Id.IntOrLong()  != x.Dimension.Id.IntOrLong())).ToList();
            var dims = new List<TextNoteExtendedInfo>();
            // Any mode outside the default smart-assemblies group uses the general annotater, with
            // a position strategy from the picker. The other two placers get no strategy.
            if (_settings.DimesnionPrioritys.NotePositioningSettings.TextNotePositionSetings.TextNotePlacementMode.IsDefaultSmartAssemblies() == false )
            {
                _textNotePlacer = new TextNoteAnnotater(_elementPlanes, _lastDimensionsPlanes, _settings, _settings.DimesnionPrioritys.DimensionTextNoteType.GetSavedType<TextNoteType>(_view.Document, true), _view, getElementsInDimensionForCountPurposes, _textNotepositionStrategyPicker.GetStrategy(), _documentParametersProvider);
            }
            else
            {
                // Within the default group, only the Default mode uses the smart-assemblies
                // default placer; every other mode in that group falls to the short-dimension
                // placer.
                if (_settings.DimesnionPrioritys.NotePositioningSettings.TextNotePositionSetings.TextNotePlacementMode == TextNotePlacementMode.Default)
                {
                    _textNotePlacer = new SmartAssembliesDefaultTextNoteAnnotater(_elementPlanes, _lastDimensionsPlanes, _settings, _settings.DimesnionPrioritys.DimensionTextNoteType.GetSavedType<TextNoteType>(_view.Document, true), _view, getElementsInDimensionForCountPurposes, _documentParametersProvider);
                }
                else
                {
                    _textNotePlacer = new ShortDimensionTextNoteAnnotater(_elementPlanes, _lastDimensionsPlanes, _settings, _settings.DimesnionPrioritys.DimensionTextNoteType.GetSavedType<TextNoteType>(_view.Document, true), _view, getElementsInDimensionForCountPurposes, _documentParametersProvider);
                }
            }
            // Runs the placer over a fixed list of 14 (dimensioning type, item type) pairs, each
            // time with the same filtered list, and concatenates the results in this order.
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate,
                                                          DimensioningType.TotalFramingLength,
                                                          DimensionableItemType.All));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.TotalFramingCutter, DimensionableItemType.All));

            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Position, DimensionableItemType.HorizontalElements));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Position4D, DimensionableItemType.VerticalElements));

            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Width, DimensionableItemType.Header));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Height, DimensionableItemType.Studs));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Thickness, DimensionableItemType.Plates));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Offset, DimensionableItemType.Blocking));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.StudSpacing, DimensionableItemType.Sill));

            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.PlanesTotalFramingLength, DimensionableItemType.Left));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.PlanesTotalFramingCutter, DimensionableItemType.Right));

            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.StudsTotalOpeningLength, DimensionableItemType.Opening));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.StudsTotalOpeningCutter, DimensionableItemType.FloorOpening));
            dims.AddRange(_textNotePlacer.CreateTextNotes(dimensionsToAnnotate, DimensioningType.Diagonal, DimensionableItemType.Braces));
            return dims;
        }
    }
}
