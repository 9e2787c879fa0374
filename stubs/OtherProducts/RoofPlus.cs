// Stand-in for RoofPlus, the framing product for roofs, whose code is not part of this build: the entry points the
// CLT menus call, each answering Failed.
using System;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.RoofPlus.Commands
{
    public static class cFrameWallEnds
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cFrameWallEnds));
    }

    public static class cAddSecondaryFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cAddSecondaryFrame));
    }

    public static class cFrameNailerLayers
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cFrameNailerLayers));
    }

    public static class cFrameSidingLayers
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cFrameSidingLayers));
    }

    public static class cUpdateFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cUpdateFrame));
    }

    public static class cChangeToDefaultWallFraming
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cChangeToDefaultWallFraming));
    }

    public static class cSplitParts
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cSplitParts));
    }

    public static class cUpdatePartsParameters
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cUpdatePartsParameters));
    }

    public static class cSplitRoofToPanels
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cSplitRoofToPanels));
    }
}

namespace GalvoLio.Revit.RoofPlus.Commands.Studs
{
    public static class cRestoreDeletedElements
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cRestoreDeletedElements));
    }
}

namespace GalvoLio.Revit.RoofPlus.Commands.Sheathing
{
    public static class cModifyPartSplit
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("RoofPlus", nameof(cModifyPartSplit));
    }
}
