/*
 * Draws detail-line underlines beneath text notes that have already been created and returns those
 * lines together with the notes themselves. Lines are drawn only when a note position type is set
 * and either underlines or corner joining is enabled. Underlines are on for the sides whose flags
 * are set, and corner joining without underlines turns all four sides on. Notes are grouped by
 * side, and every line in a group gets the group's largest recorded note width, so the lines on
 * one side share a length. Each line starts at the note's recorded origin and runs along its
 * recorded direction. It may be lengthened to a dimension end point, and it is styled after the
 * dimension type.
 */
using GalvoLio.Geometry;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.WorkshopDrawings.TextNote.Persistance;
using GalvoLio.WorkshopDrawings.TextNote.Underline;
using Autodesk.Revit.DB;
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.DimensionComments
{
    /// <summary>
    /// Контроллер подчеркиваний текстовых заметок
    /// </summary>
    public class TexNoteUnderlinePlacerSmartAssemblies
    {
        private readonly View _view;
        private readonly SmartAssembliesSettingsVM _settings;
        /// <summary>
        /// Note records built by the annotater. Their widths are in paper units and are scaled by
        /// the view here.
        /// </summary>
        private readonly List<TextNoteExtendedInfo> _createdTextNotes;

        /// <summary>
        /// Applies a line style to each new detail curve based on the name of the dimension type
        /// the note belongs to.
        /// </summary>
        private readonly IDetailLineStyleSetter _detailLineStyleSetter;
        public TexNoteUnderlinePlacerSmartAssemblies(View view,
            SmartAssembliesSettingsVM settings, List<TextNoteExtendedInfo> createdTextNotes,
            IDetailLineStyleSetter detailLineStyleSetter)
        {
            _view = view;
            _settings = settings;
            _createdTextNotes = createdTextNotes;
            _detailLineStyleSetter = detailLineStyleSetter;
        }

        /// <summary>
        /// Creates detail curves in the view's document, so an open transaction is needed.
        /// </summary>
        public List<Element> CreateTextNoteLines()
        {
            List<Element> result = new();

            try
            {
                if (_settings.DimesnionPrioritys.TextNotePositionType != TextNotePosition.Nothing &&
                (_settings.DimesnionPrioritys.NotePositioningSettings.PutNoteUnderlines
                || _settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners))
                {
                    // Fixed amount taken off the longest note width before lines are drawn.
                    double emptyLineLineLenth = 0.007106540508059268;

                    List<PositionType>? noteUnderlineRulePositions = new();
                    if (_settings.DimesnionPrioritys.NotePositioningSettings.PutNoteUnderlines)
                    {
                        if (_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineTop)
                        {
                            noteUnderlineRulePositions.Add(PositionType.Top);
                        }
                        if (_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineBottom)
                        {
                            noteUnderlineRulePositions.Add(PositionType.Bottom);
                        }
                        if (_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineLeft)
                        {
                            noteUnderlineRulePositions.Add(PositionType.Left);
                        }
                        if (_settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineRight)
                        {
                            noteUnderlineRulePositions.Add(PositionType.Right);
                        }
                    }
                    else if (_settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners)
                    {
                        noteUnderlineRulePositions = new List<PositionType>
                     {
                          PositionType.Top,
                          PositionType.Bottom,
                          PositionType.Left,
                          PositionType.Right
                     };
                    }

                    // A side with no matching notes produces no lines.
                    foreach (PositionType position in noteUnderlineRulePositions)
                    {
                        List<TextNoteExtendedInfo> notesWithRule = _createdTextNotes.FindAll(x => x.SimplifiedPosition == position);
                        if (notesWithRule.Count > 0)
                        {
                            // Example: widths 0.06 and 0.08 give a common paper length of 0.08
                            // minus emptyLineLineLenth. At scale 50 each line then spans that
                            // length times 50 in the model.
                            double maxDimensionWidth = notesWithRule.Max(x => x.TextNoteWidth);
                            maxDimensionWidth -= 1 * emptyLineLineLenth;

                            if (GLOBAL_DIMENSION_SETTINGS.TRY_TO_FIX_TEXNOTE_WIDTH_2015BUG)
                            {
                                maxDimensionWidth *= 0.9;
                            }

                            foreach (TextNoteExtendedInfo dim in notesWithRule)
                            {
                                // A failure on one line skips only that line.
                                try
                                {
                                    XYZ pointStart = dim.DimensionOrigin;
                                    XYZ pointEnd = dim.DimensionOrigin + dim.TextNoteLineDirection * maxDimensionWidth * _view.Scale;

                                    Line line = LineUtils.NewLineBound(pointStart, pointEnd);
                                    if (dim.ClosestDimensionEndPoint is not null)
                                    {
                                        // When a closest dimension end point is known, the line is
                                        // lengthened to it, so its length can go past the common
                                        // length.
                                        line = LineUtils.LengthenLineToPoint(line, dim.ClosestDimensionEndPoint);
                                    }

                                    if (_view.Document.Create.NewDetailCurve(_view, line) is DetailCurve dc)
                                    {
                                        _detailLineStyleSetter.SetDetailLineStyleIfNeeded(dc,
                                            dim.TextNotedDimensionTypeName);

                                        result.Add(dc);
                                    }
                                }
                                catch
                                {
                                }
                            }
                        }
                    }
                }
            }
            catch
            {
            }

            // The notes are always appended after the lines, even when no lines were drawn or an
            // error stopped line creation.
            result.AddRange(_createdTextNotes.Select(x => x.TNote));

            return result;
        }

    }
}
