/*
 * Creates one Revit text note per visible dimension of a given dimensioning type, carrying that
 * dimension's comment, and returns placement data for each note. CreateTextNotes asks the priority
 * settings whether notes are wanted for the item type and reads the dimension's own comment. For
 * dimensions that have smart-dimension settings, it replaces that text with a formula result and
 * can switch the note type. It then projects the dimension line's origin onto the element's
 * bounding planes, or onto the planes of the last dimensions, to get the anchor, and measures the
 * note's width. The returned TextNoteExtendedInfo list is the input the underline placer uses to
 * draw lines of a common length.
 */
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Manager;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using GalvoLio.Utilities;
using GalvoLio.Utilities.EnumUtils;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.WorkshopDrawings.TextNote.Persistance;
using GalvoLio.WorkshopDrawings.TextNote.TextNoteFormula;
using Autodesk.Revit.DB;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.DimensionComments
{
    public class SmartAssembliesDefaultTextNoteAnnotater : ITextNotePlacer
    {
        /// <summary>
        /// Bounding planes of the element. Note anchors are projected onto them, and they are
        /// always the reference for the extension distance lenExtDim.
        /// </summary>
        protected readonly FourBoundingPlanes _elementPlanes;
        /// <summary>
        /// Used instead of _elementPlanes for horizontal notes only when corner joining is on
        /// together with the matching bottom-right or top-right corner option.
        /// </summary>
        private readonly FourBoundingPlanes _lastDimensionsPlanes;
        protected readonly SmartAssembliesSettingsVM _settings;
        private readonly TextNoteType _tnType;
        private readonly ViewSection _view;
        /// <summary>
        /// Built on the first smart-dimension dimension met, then kept for every later dimension on
        /// this instance.
        /// </summary>
        private TextNoteFormulaEvaluator? _textNoteFormulaEvaluator;
        /// <summary>
        /// Not called here; it is handed to the formula evaluator so formulas can count the
        /// elements a dimension covers.
        /// </summary>
        private readonly Func<Dimension, List<Element>> _getElementsInDimensionForCountPurposes;
        private ISmartDimensionsAvailableParameterFilters _documentParametersProvider;

        /// <summary>
        /// Multiplies the measured text width, which the field name treats as pixels, to get the
        /// width used for placement and underline length.
        /// </summary>
        readonly double koefPixelsToFeet = 1.0 / 864.0;

        public SmartAssembliesDefaultTextNoteAnnotater(
            FourBoundingPlanes elementPlanes,
            FourBoundingPlanes lastDimensionsPlanes,
            SmartAssembliesSettingsVM settings,
            TextNoteType tnType,
            ViewSection view,
            Func<Dimension, List<Element>> getElementsInDimensionForCountPurposes,
            ISmartDimensionsAvailableParameterFilters documentParametersProvider)
        {
            _documentParametersProvider = documentParametersProvider;
            _elementPlanes = elementPlanes;
            _lastDimensionsPlanes = lastDimensionsPlanes;
            _settings = settings;
            _tnType = tnType;
            _view = view;
            _getElementsInDimensionForCountPurposes = getElementsInDimensionForCountPurposes;
        }

        /// <summary>
        /// A non-null result from this provider for a dimension is what makes it a smart-dimension
        /// dimension in IsSmartDimensionsDimension.
        /// </summary>
        readonly Common.ValueProviders.Interfaces.IValueProvider<Element, MeasurementSettingsFromDimensionConfig> _smartDimensionsSettingProvider =
            new DimensionSettingsPersister();

        /// <summary>
        /// Returns an empty list when no priority entry exists for priorityType or its CreateNote
        /// is off. Notes are created in the view's document, so the caller must have a transaction
        /// open.
        /// </summary>
        public List<TextNoteExtendedInfo> CreateTextNotes(List<DimensionInfo> all, DimensioningType dimType, DimensionableItemType priorityType)
        {
            List<TextNoteExtendedInfo> tnInfos = new();

            try
            {
                PriorityItemOnOff<DimensionableItemType>? priorityItem = _settings.DimesnionPrioritys.Priority.Find(x => x.Item == priorityType);
                if (priorityItem is not null && priorityItem.CreateNote == true)
                {
                    // Only dimensions of the requested type that have a Revit Dimension are
                    // processed, so the later dereferences of dim.Dimension have a value.
                    List<DimensionInfo> dimensionInfos = all.FindAll(x => x.DimensionType == dimType && x.Dimension is not null).ToList();

                    foreach (DimensionInfo dim in dimensionInfos)
                    {
                        // Any exception for one dimension, including a curve that is not a Line at
                        // the casts below, skips only that dimension's note.
                        try
                        {
                            Dimension? dimDimension = dim.Dimension;
                            if (dimDimension.IsHidden(_view) || !DimensionUtilities.IsDimensionVisibleInView(_view, dimDimension)) continue;

                            // Default note type; a smart-dimension setting can replace it for this
                            // dimension only.
                            TextNoteType tnType = _tnType;

                            // Comment from the priority rules. It is used unless the dimension has
                            // smart-dimension settings, in which case the formula result replaces
                            // it.
                            string? dimensionNoteText = dim.GetDimensionComment(priorityItem, _settings.DimesnionPrioritys.MarkComments, _view);

                            if (IsSmartDimensionsDimension(dimDimension, out MeasurementSettingsFromDimensionConfig? smartDimensionInfo))
                            {
                                if (_textNoteFormulaEvaluator is null)
                                {
                                    _textNoteFormulaEvaluator = new TextNoteFormuleEvaluatorFactory(
                                        _view.Document,
                                        _documentParametersProvider).Create();
                                }

                                // The last argument is true for every dimension that is not
                                // flagged as a total dimension.
                                dimensionNoteText = _textNoteFormulaEvaluator
                                     .GetDimensionComment(
                                        dimDimension,
                                        smartDimensionInfo.TextNoteData?.MainTextNoteSettings?.Formula,
                                        smartDimensionInfo.TextNoteData?.TextNoteText,
                                        _getElementsInDimensionForCountPurposes,
                                        dim.SmartDimensionsRuleCategoryId,
                                        dim.SmartDimensionsRuleGroupId,
                                        !smartDimensionInfo.IsTotalDimension);

                                string? tnTypeId = smartDimensionInfo.TextNoteData?.MainTextNoteSettings?.TextNoteSettings?.TextNoteType?.Id;
                                // The configured type id is used only if it resolves to a
                                // TextNoteType in this document; otherwise the default type stays.
                                if (tnTypeId is not null)
                                {
                                    if (_view.Document.GetElement(smartDimensionInfo.TextNoteData.MainTextNoteSettings.TextNoteSettings.TextNoteType.Id) is TextNoteType ntn)
                                    {
                                        tnType = ntn;
                                    }
                                }
                            }

                            // A dimension counts as vertical when its line direction matches the
                            // view's up direction in either sense; every other direction is
                            // treated as horizontal.
                            bool isHorizontal = true;
                            if (_view.UpDirection.IsVectorsEqualAnySideByPointCompare(((Line)dimDimension.Curve).Direction))
                            {
                                isHorizontal = false;
                            }

                            bool flipNote = false;
                            // With underlines on, a note is dropped when its side has its
                            // underline flag off. Horizontal dimensions check top and then bottom,
                            // and vertical dimensions check left and then right.
                            if (_settings.DimesnionPrioritys.NotePositioningSettings.PutNoteUnderlines)
                            {
                                if (isHorizontal)
                                {
                                    if (dim.Position.Has(PositionType.Top) &&
                                        !_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineTop)
                                    {
                                        continue;
                                    }
                                    else if (dim.Position.Has(PositionType.Bottom) &&
                                        !_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineBottom)
                                    {
                                        continue;
                                    }
                                }
                                else
                                {
                                    if (dim.Position.Has(PositionType.Left) &&
                                        !_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineLeft)
                                    {
                                        continue;
                                    }
                                    else if (dim.Position.Has(PositionType.Right) &&
                                        !_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineRight)
                                    {
                                        continue;
                                    }
                                }
                            }

                            // Joined corners put the note for a top horizontal dimension on the
                            // flipped (right-hand) side.
                            if (_settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners && isHorizontal)
                            {
                                if (dim.Position.Has(PositionType.Top))
                                {
                                    flipNote = true;
                                }
                            }

                            // Subclasses can change flipNote here; the base version toggles it
                            // only in the single-reference wall case.
                            flipNote = FlipNoteSpecialCaseShortDimension(dim, priorityItem, isHorizontal, dimDimension, flipNote);

                            XYZ rightDirection = _view.RightDirection;
                            XYZ upDirection = _view.UpDirection;

                            // For vertical dimensions the text axis follows the view's down
                            // direction and the normal follows the view's left, to match the 90
                            // degree rotation applied later.
                            if (!isHorizontal)
                            {
                                rightDirection = _view.UpDirection.Negate();
                                upDirection = _view.RightDirection.Negate();
                            }

                            TextAlignFlags align = TextAlignFlags.TEF_ALIGN_LEFT;

                            if (!isHorizontal)
                            {
                                // Vertical dimensions get no note at all when corner joining is
                                // on.
                                if (_settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners)
                                {
                                    continue;
                                }
                                align = TextAlignFlags.TEF_ALIGN_RIGHT;
                            }

                            // The anchor starts at the dimension line's origin and is then moved
                            // onto a side plane.
                            XYZ dimPoint = ((Line)dimDimension.Curve).Origin;
                            XYZ pointForDistance = dimPoint;
                            double lenExtDim = 0;
                            XYZ? animatorDirection = null;
                            PositionType position;

                            if (isHorizontal)
                            {
                                FourBoundingPlanes planes = _elementPlanes;
                                // Any horizontal dimension that is not at the bottom is handled as
                                // a top one.
                                if (dim.Position.Has(PositionType.Bottom))
                                {
                                    if (_settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners &&
                                        _settings.DimesnionPrioritys.NotePositioningSettings.JoinBottomRightCorner)
                                    {
                                        planes = _lastDimensionsPlanes;
                                    }
                                    position = PositionType.Bottom;
                                    if (flipNote)
                                    {
                                        // Flipped bottom note: anchored on the left plane and
                                        // right-aligned, with its text direction reversed so that
                                        // later offsets and underlines run leftward.
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(planes.Left, dimPoint);
                                        pointForDistance = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Left, dimPoint);
                                        align = TextAlignFlags.TEF_ALIGN_RIGHT;
                                        rightDirection = rightDirection.Negate();
                                    }
                                    else
                                    {
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(planes.Right, dimPoint);
                                        pointForDistance = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Right, dimPoint);
                                        align = TextAlignFlags.TEF_ALIGN_LEFT;
                                    }
                                }
                                else
                                {
                                    if (_settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners &&
                                        _settings.DimesnionPrioritys.NotePositioningSettings.JoinTopRightCorner)
                                    {
                                        planes = _lastDimensionsPlanes;
                                    }
                                    else
                                    {
                                        planes = _elementPlanes;
                                    }
                                    position = PositionType.Top;
                                    if (flipNote)
                                    {
                                        // If the chosen planes have no right plane, the anchor
                                        // stays at the dimension origin and left alignment
                                        // remains.
                                        if (planes.Right is not null)
                                        {
                                            dimPoint = ProjectionUtils.PointProjectionOnPlane(planes.Right, dimPoint);
                                            pointForDistance = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Right, dimPoint);
                                            align = TextAlignFlags.TEF_ALIGN_LEFT;
                                        }
                                    }
                                    else
                                    {
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(planes.Left, dimPoint);
                                        pointForDistance = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Left, dimPoint);
                                        // An unflipped top note grows to the left, so its offset
                                        // and underline use this reversed direction instead of
                                        // rightDirection.
                                        animatorDirection = rightDirection.Negate();
                                        align = TextAlignFlags.TEF_ALIGN_RIGHT;
                                    }
                                }

                                // Nonzero only when _lastDimensionsPlanes were used. For example,
                                // last-dimension planes 0.5 ft beyond the element's right plane
                                // give lenExtDim = 0.5.
                                lenExtDim = dimPoint.DistanceTo(pointForDistance);
                            }
                            else
                            {
                                // Any vertical dimension that is not on the left is handled as a
                                // right one. Vertical anchors always use the element's top or
                                // bottom plane.
                                if (dim.Position.Has(PositionType.Left))
                                {
                                    position = PositionType.Left;
                                    if (flipNote)
                                    {
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Top, dimPoint);
                                        rightDirection = rightDirection.Negate();
                                        align = TextAlignFlags.TEF_ALIGN_LEFT;
                                    }
                                    else
                                    {
                                        // Unflipped left notes move and underline along the
                                        // original direction while the text direction is reversed.
                                        animatorDirection = rightDirection;
                                        rightDirection = rightDirection.Negate();
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Bottom, dimPoint);
                                    }
                                }
                                else
                                {
                                    position = PositionType.Right;
                                    if (flipNote)
                                    {
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Bottom, dimPoint);
                                        align = TextAlignFlags.TEF_ALIGN_RIGHT;
                                    }
                                    else
                                    {
                                        dimPoint = ProjectionUtils.PointProjectionOnPlane(_elementPlanes.Top, dimPoint);
                                        rightDirection = rightDirection.Negate();
                                        align = TextAlignFlags.TEF_ALIGN_LEFT;
                                    }
                                }
                            }

                            if (!isHorizontal)
                            {
                                // For vertical notes the distance origin is the projected anchor
                                // itself, so lenExtDim stays 0.
                                pointForDistance = dimPoint;
                            }

                            // Offset is in paper units, so it is multiplied by the view scale; an
                            // offset of 0.01 at scale 50 moves the anchor 0.5 ft in the model.
                            if (!DoubleUtilities.IsZero(_settings.DimesnionPrioritys.Offset))
                            {
                                if (animatorDirection is null)
                                {
                                    dimPoint += rightDirection * (_settings.DimesnionPrioritys.Offset * _view.Scale);
                                }
                                else
                                {
                                    dimPoint += animatorDirection * (_settings.DimesnionPrioritys.Offset * _view.Scale);
                                }
                            }

                            double rotation = 0;

                            if (!isHorizontal)
                            {
                                // Vertical notes are rotated a quarter turn so the text runs along
                                // the dimension.
                                rotation = Math.PI / 2;
                            }

                            TextNoteCreationData tncInfo = new()
                            {
                                Possition = dimPoint,
                                Text = dimensionNoteText,
                                Alignment = align,
                                Rotation = rotation
                            };

                            TextNote? tNote = TextNoteUtils.NewTextNote(_view.Document, _view, tncInfo.Possition, tncInfo.Alignment, tncInfo.Text, tnType, tncInfo.Rotation);

                            if (tNote is not null)
                            {
                                /// workaround. sometime text note created without alignment
                                tNote.SetParameterValue(BuiltInParameter.TEXT_ALIGN_HORZ, (int)tncInfo.Alignment);
                                // The vertical alignment parameter is set to the raw value 1024.
                                // The regeneration makes both parameter changes take effect before
                                // the note's Height is read further down.
                                tNote.SetParameterValue(BuiltInParameter.TEXT_ALIGN_VERT, 1024);
                                tNote.Document.RegenerateDocument();

                                Font font = tNote.TextNoteType.GetFont();
                                // The width is measured from the type's font and the note text,
                                // not read from Revit.
                                SizeF textSize = TextNoteUtils.GetTextWidth(font, tNote.Text);

                                double textNoteWidth = textSize.Width * koefPixelsToFeet;
                                double textMargin = tNote.TextNoteType.GetParameterValueAsDoubleNotNullable(BuiltInParameter.LEADER_OFFSET_SHEET);

                                // The type's leader offset is added on both sides. For example, 50
                                // width units become 50/864 ≈ 0.0579, and with a margin of 0.003
                                // the width is 0.0639.
                                textNoteWidth += 2 * textMargin;

                                // The recorded direction is the one the note grows in:
                                // rightDirection unless a separate animatorDirection was chosen
                                // above.
                                if (animatorDirection is null)
                                {
                                    tnInfos.Add(new TextNoteExtendedInfo(
                                   tNote,
                                   pointForDistance,
                                   rightDirection,
                                   textNoteWidth + _settings.DimesnionPrioritys.Offset + lenExtDim / _view.Scale,
                                   position,
                                   dimDimension?.DimensionType?.Name,
                                   dimDimension,
                                   _settings.DimesnionPrioritys.TextNotePositionType));
                                }
                                else
                                {
                                    tnInfos.Add(new TextNoteExtendedInfo(
                                   tNote,
                                   pointForDistance,
                                   animatorDirection,
                                   textNoteWidth + _settings.DimesnionPrioritys.Offset + lenExtDim / _view.Scale,
                                   position,
                                   dimDimension?.DimensionType?.Name, dimDimension,
                                   _settings.DimesnionPrioritys.TextNotePositionType));
                                }

                                if (_settings.DimesnionPrioritys.TextNotePositionType == TextNotePosition.RightUnderDimension)
                                {
                                    // For this mode the note is shifted along upDirection by half
                                    // its height scaled to the model, then back by 3% of its
                                    // height, then by the dimension type's text-to-line distance.
                                    // This runs after its info has been recorded.
                                    double dimLineOffset = dimDimension.DimensionType.GetParameterValueAsDoubleNotNullable(BuiltInParameter.TEXT_DIST_TO_LINE);
                                    tNote.MoveElement(upDirection * (tNote.Height / 2 * _view.Scale), true);
                                    tNote.MoveElement(upDirection.Negate() * (tNote.Height * 0.3 * _view.Scale / 10), false);
                                    tNote.MoveElement(upDirection * (dimLineOffset * _view.Scale), true);
                                }
                            }
                        }
                        catch
                        {
                        }
                    }
                }
            }
            catch
            {
            }
            // If anything outside the per-dimension loop throws, the notes built so far are still
            // returned.
            return tnInfos;
        }

        /// <summary>
        /// can be overriden
        /// </summary>
        protected virtual bool FlipNoteSpecialCaseShortDimension(
            DimensionInfo dim, 
            PriorityItemOnOff<DimensionableItemType> priorityItem, 
            bool isHorizontal, 
            Dimension dimDimension, 
            bool flipNote)
        {
            // Only these two wall reference types, with single host-side reference dimensions
            // enabled, corner joining on and a horizontal dimension, can change the flag.
            if (dim.DimensionType == DimensioningType.VerticalWallTopReference || dim.DimensionType == DimensioningType.HorizontalWallSideReference)
            {
                /// if dimension has single reference
                if (priorityItem.CreateDimensionWithSingleHostSideReference)
                {
                    if (_settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners)
                    {
                        if (isHorizontal)
                        {
                            /// check is dimension near left or right plane
                            if (dimDimension.IsMostExtremeDimensionPointsCloserToFirstPlane(_elementPlanes.Left, _elementPlanes.Right, false))
                            {
                                // Toggles whatever flag came in, so a top note already flipped by
                                // corner joining is flipped back when the check against the left
                                // and right element planes returns true.
                                flipNote = !flipNote;
                            }
                        }
                    }
                }
            }

            return flipNote;
        }

        private bool IsSmartDimensionsDimension(Dimension dimension, out MeasurementSettingsFromDimensionConfig? smartDimensionInfo)
        {
            // Sets smartDimensionInfo to the provider's result, which is null if there are no
            // settings for the dimension or no provider.
            smartDimensionInfo = _smartDimensionsSettingProvider?.Provide(dimension);
            return smartDimensionInfo is not null;
        }
    }
}
