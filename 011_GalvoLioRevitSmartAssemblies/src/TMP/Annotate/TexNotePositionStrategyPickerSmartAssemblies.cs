/*
 * Supplies the base text-note position strategy picker with values from the smart-assemblies
 * settings: the placement mode, the master corner-join switch, and four side flags derived from
 * the four corner flags. Each override reads the settings at call time, so it sees the settings
 * object's current state.
 */
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.TextNote.Settings;
using GalvoLio.WorkshopDrawings.TextNote.TextNotePossition;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Annotate
{
    public class TexNotePositionStrategyPickerSmartAssemblies : TexNotePositionStrategyPickerBase
    {
        private readonly SmartAssembliesSettingsVM _settings;

        public TexNotePositionStrategyPickerSmartAssemblies(View view, SmartAssembliesSettingsVM settings, FourBoundingPlanes elementPlanes, FourBoundingPlanes lastDimensionsPlanes) : base(view, elementPlanes, lastDimensionsPlanes)
        {
            _settings = settings;
        }

        protected override TextNotePlacementMode GetTextNotePlacementMode()
        {
            return _settings.DimesnionPrioritys.NotePositioningSettings.TextNotePositionSetings.TextNotePlacementMode;
        }

        /// <summary>
        /// Read from its own setting, separate from the four corner flags below.
        /// </summary>
        protected override bool IsJoinCorners()
        {
            return _settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners;
        }

        protected override bool IsJoinTopCorner()
        {
            // A side counts as joined when either of its two corners is. For example, if only
            // JoinTopLeftCorner is set, the top and left checks are true and the bottom and right
            // checks are false.
            return _settings.DimesnionPrioritys.NotePositioningSettings.JoinTopRightCorner || _settings.DimesnionPrioritys.NotePositioningSettings.JoinTopLeftCorner;
        }

        protected override bool IsJoinBottomCorner()
        {
            return _settings.DimesnionPrioritys.NotePositioningSettings.JoinBottomRightCorner || _settings.DimesnionPrioritys.NotePositioningSettings.JoinBottomLeftCorner;
        }

        protected override bool IsJoinLeftCorner()
        {
            return _settings.DimesnionPrioritys.NotePositioningSettings.JoinBottomLeftCorner || _settings.DimesnionPrioritys.NotePositioningSettings.JoinTopLeftCorner;
        }

        protected override bool IsJoinRightCorner()
        {
            return _settings.DimesnionPrioritys.NotePositioningSettings.JoinBottomRightCorner || _settings.DimesnionPrioritys.NotePositioningSettings.JoinTopRightCorner;
        }

    }
}
