// Stand-in for WallPlus, the framing product for walls, whose code is not part of this build: the entry points the
// CLT menus call, each answering Failed.
using System;
using Autodesk.Revit.UI;
using Tallenex.Mui;

namespace GalvoLio.Revit.WallPlus.Commands
{
    public static class cFrameWallEnds
    {
        /// <summary>
        /// In this stub every Start and Execute in the file ignores all its arguments,
        /// checkForLicence and calledFromCLT included, and does no work on the model. It only
        /// returns what AbsentTool.Start gives for the product name and the tool's class name.
        /// </summary>
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cFrameWallEnds));
    }

    public static class cAddSecondaryFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cAddSecondaryFrame));
    }

    public static class cFrameNailerLayers
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cFrameNailerLayers));
    }

    public static class cFrameSidingLayers
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cFrameSidingLayers));
    }

    public static class cUpdateFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cUpdateFrame));
    }

    public static class cChangeToDefaultWallFraming
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cChangeToDefaultWallFraming));
    }

    public static class cSplitParts
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cSplitParts));
    }

    public static class cUpdatePartsParameters
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cUpdatePartsParameters));
    }

    public static class cModifyFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cModifyFrame));
    }

    public static class cChageOpeningParametersDEBUG
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cChageOpeningParametersDEBUG));
    }
}

namespace GalvoLio.Revit.WallPlus.Commands.Studs
{
    public static class cMoveStuds
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cMoveStuds));
    }

    public static class cRestoreMovedStuds
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cRestoreMovedStuds));
    }

    public static class cDeleteElements
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cDeleteElements));
    }

    public static class cRestoreDeletedElements
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cRestoreDeletedElements));
    }
}

namespace GalvoLio.Revit.WallPlus.Commands.Sheathing
{
    public static class cModifyPartSplit
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cModifyPartSplit));
    }
}

namespace GalvoLio.Revit.WallPlus.Commands.AddAdditional
{
    public static class cAddVerAditionalElement
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cAddVerAditionalElement));
    }

    public static class cAddAditionalElement
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cAddAditionalElement));
    }

    public static class cAddCopiedElementToFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cAddCopiedElementToFrame));
    }

    public static class cCutBeams
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cCutBeams));
    }

    public static class cFrameByLines
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("WallPlus", nameof(cFrameByLines));
    }
}

namespace GalvoLio.Revit.WallPlus.Commands.Modify
{
    public static class cAutoAddFrameSupport
    {
        public static Result Execute(UIApplication uiApp, Action calledFromCLT) => AbsentTool.Start("WallPlus", nameof(cAutoAddFrameSupport));
    }

    public static class cAddFrameSupport
    {
        public static Result Execute(UIApplication uiApp, Action calledFromCLT) => AbsentTool.Start("WallPlus", nameof(cAddFrameSupport));
    }

    public static class cModifyBraceOrAdditionalMember
    {
        public static Result Execute(UIApplication uiApp, Action calledFromCLT) => AbsentTool.Start("WallPlus", nameof(cModifyBraceOrAdditionalMember));
    }
}

namespace GalvoLio.Revit.WallPlus.Menu
{
    public static class CreateMenu
    {
        /// <summary>
        /// The text of a WallPlus tool's label or tooltip.
        /// </summary>
        public static string GetLocalizedString(string code) => Localization.GetString(code);
    }
}
