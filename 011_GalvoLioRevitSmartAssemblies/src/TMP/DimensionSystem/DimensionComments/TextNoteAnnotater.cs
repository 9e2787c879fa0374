/*
 * Creates text notes beside the dimensions of one section view. CreateTextNotes finds the
 * settings' priority entry for the requested item type and proceeds only if that entry exists and
 * asks for notes. For each dimension of the requested type it skips hidden or invisible ones and
 * builds the comment text. For smart dimensions, that text and possibly the note type are replaced
 * from the stored measurement settings through a formula evaluator. The note side is chosen from
 * the dimension's direction, and TextNoteManager places the note. The evaluator is created lazily
 * on the first smart dimension and then reused for the life of the annotater.
 */
using GalvoLio.Common.ValueProviders.Interfaces;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Manager;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Utilities.EnumUtils;
using GalvoLio.WorkshopDrawings.TextNote;
using Autodesk.Revit.DB;
using System;
using System.Collections.Generic;
using System.Linq;
using static GalvoLio.Geometry.VectorUtils;
using static GalvoLio.Revit.Extentions.Utilities.DimensionUtilities;
using FourBoundingPlanes = GalvoLio.WorkshopDrawings.Model.FourBoundingPlanes;
using ElementId = Autodesk.Revit.DB.ElementId;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.DimensionComments
{
    public class TextNoteAnnotater: ITextNotePlacer
    {
        private readonly FourBoundingPlanes _elementPlanes;
        private readonly GalvoLio.WorkshopDrawings.Model.FourBoundingPlanes _lastDimensionsPlanes;
        private readonly double koefPixelsToFeet = 0.0011574074074074073;
        private readonly SmartAssembliesSettingsVM _settings;
        private readonly TextNoteType _tnType;
        private readonly View _view;
        /// <summary>
        /// Returns stored smart-dimension settings for a dimension element; a null result marks an
        /// ordinary dimension.
        /// </summary>
        private readonly IValueProvider<Element, MeasurementSettingsFromDimensionConfig> _smartDimensionsSettingProvider = new DimensionSettingsPersister();
        /// <summary>
        /// Stays null until the first smart dimension is met, then is reused by all later calls on
        /// this instance.
        /// </summary>
        private WorkshopDrawings.TextNote.TextNoteFormula.TextNoteFormulaEvaluator _textNoteFormulaEvaluator;
        /// <summary>
        /// Passed through to the formula evaluator, which uses it to obtain the elements a
        /// dimension covers for counting.
        /// </summary>
        private readonly Func<Dimension, List<Element>> _getElementsInDimensionForCountPurposes;
        private readonly WorkshopDrawings.TextNote.TextNotePossition.ITextNotePossitionStrategy _textNotePossitionStrategy;
        private ISmartDimensionsAvailableParameterFilters _documentParametersProvider;

        public TextNoteAnnotater(FourBoundingPlanes elementPlanes, FourBoundingPlanes lastDimensionsPlanes, SmartAssembliesSettingsVM settings, TextNoteType tnType, ViewSection view, Func<Dimension, List<Element>> getElementsInDimensionForCountPurposes, WorkshopDrawings.TextNote.TextNotePossition.ITextNotePossitionStrategy textNotePossitionStrategy, ISmartDimensionsAvailableParameterFilters documentParametersProvider)
        {
            _documentParametersProvider = documentParametersProvider;
            _elementPlanes = elementPlanes;
            _lastDimensionsPlanes = lastDimensionsPlanes;
            _settings = settings;
            _tnType = tnType;
            _view = view;
            _getElementsInDimensionForCountPurposes = getElementsInDimensionForCountPurposes;
            _textNotePossitionStrategy = textNotePossitionStrategy;
        }

        public List<WorkshopDrawings.TextNote.Persistance.TextNoteExtendedInfo> CreateTextNotes(
            List<DimensionInfo> dimensionsToAnnotate, 
            DimensioningType dimType, 
            DimensionableItemType priorityType)
        {
            ///Create text annotation according to priority
            List<WorkshopDrawings.TextNote.Persistance.TextNoteExtendedInfo> ret = new List<WorkshopDrawings.TextNote.Persistance.TextNoteExtendedInfo>();
            try
            {
                // Find returns the first entry for this item type or null; null, or CreateNote
                // false, means no notes are created and an empty list is returned.
                var dp = _settings
                    .DimesnionPrioritys
                    .Priority.Find(x => x.Item == priorityType);

                if (dp != null && dp.CreateNote)
                {
                    // Dimensions whose Revit Dimension is null are dropped here, so the loop can
                    // dereference it.
                    var dimsToAnnotate = dimensionsToAnnotate
                        .FindAll(x => x.DimensionType == dimType && x.Dimension != null)
                        .ToList<DimensionInfo>();

                    foreach (var dim in dimsToAnnotate)
                    {
                        // Any exception for one dimension, for example a curve that is not a Line,
                        // skips only that dimension.
                        try
                        {
                            var a = dim.Dimension;
                            if (a.IsHidden(_view)) 
                            {
                                continue;
                            }
                            if (!IsDimensionVisibleInView(_view, a))
                            {
                                continue;
                            }

                            var tn = _tnType;

                            // The default text comes from the priority entry, the mark-comment
                            // setting and the view; smart dimensions overwrite it below.
                            string c = dim.GetDimensionComment(dp, _settings.DimesnionPrioritys.MarkComments, _view);

                            if (IsSmartDimensionsDimension(a, out var smartDimensionMeasurement))
                            {
                                if (_textNoteFormulaEvaluator == null)
                                {
                                    // Built from the view's document and the parameter-filter
                                    // provider given to the constructor.
                                    _textNoteFormulaEvaluator = new TextNoteFormuleEvaluatorFactory(_view.Document, _documentParametersProvider).Create();
                                }

                                // A missing TextNoteData makes the formula and text arguments
                                // null. The last argument is true for every dimension that is not
                                // a total dimension.
                                c = _textNoteFormulaEvaluator.GetDimensionComment(
                                    a,
                                    smartDimensionMeasurement.TextNoteData?.MainTextNoteSettings?.Formula,
                                    smartDimensionMeasurement.TextNoteData?.TextNoteText,
                                    _getElementsInDimensionForCountPurposes,
                                    dim.SmartDimensionsRuleCategoryId,
                                    dim.SmartDimensionsRuleGroupId,
                                    !smartDimensionMeasurement.IsTotalDimension);

                                string tnTypeIdString = smartDimensionMeasurement.TextNoteData?.MainTextNoteSettings?.TextNoteSettings?.TextNoteType?.Id;
                                if (tnTypeIdString != null)
                                {
                                    // The stored id string is looked up in the view's document; if
                                    // it does not resolve to a TextNoteType, the constructor's
                                    // note type stays in use.
                                    if (_view.Document.GetElement(tnTypeIdString) is TextNoteType tnt)
                                    {
                                        tn = tnt;
                                    }
                                }
                            }

                            // A dimension whose line direction matches the view's up direction, as
                            // judged by the helper with tolerance 0.0001, is treated as vertical;
                            // any other direction makes it horizontal.
                            bool isHotizontalDimension = !IsVectorsEqualAnySideByPointCompare(_view.UpDirection, (a.Curve as Line).Direction, 0.0001);

                            PositionType dimPossition;

                            // A horizontal dimension whose position has Top gets its note at Top;
                            // otherwise at Bottom, even when neither flag is set. Vertical ones
                            // likewise prefer Right over Left.
                            if (isHotizontalDimension)
                                dimPossition = dim.Position.Has(PositionType.Top) ? (PositionType.Top) : (PositionType.Bottom);
                            else
                                dimPossition = dim.Position.Has(PositionType.Right) ? (PositionType.Right) : (PositionType.Left);

                            // A new manager is made for each dimension, and its CreatedTextNotes
                            // are gathered into the result.
                            var tnm = new WorkshopDrawings.TextNote.TextNoteManager(tn, _view);
                            tnm.CreateTextNote(
                                a,
                                dimPossition,
                                c,
                                _textNotePossitionStrategy,
                                null,
                                _settings.DimesnionPrioritys.TextNotePositionType);

                            ret.AddRange(tnm.CreatedTextNotes);
                        }
                        catch { continue; }
                    }
                }
            }
            catch { }
            // Holds the notes created so far; an exception outside the loop, such as missing
            // priority settings, returns whatever was collected before it.
            return ret;
        }

        /// <summary>
        /// Delegates to the settings provider; the out value is null whenever the method returns
        /// false.
        /// </summary>
        private bool IsSmartDimensionsDimension(Dimension dimension, out MeasurementSettingsFromDimensionConfig smartDimensionInfo)
        {
            smartDimensionInfo = _smartDimensionsSettingProvider?.Provide(dimension);
            return smartDimensionInfo != null;
        }
    }
}
