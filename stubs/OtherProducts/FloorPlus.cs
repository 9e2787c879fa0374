// Stand-in for FloorPlus, the framing product for floors and ceilings, whose code is not part of this build: the entry points the
// CLT menus call, each answering Failed.
using System;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.FloorPlus.Commands
{
    public static class cFrameWallEnds
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cFrameWallEnds));
    }

    public static class cAddSecondaryFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cAddSecondaryFrame));
    }

    public static class cFrameNailerLayers
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cFrameNailerLayers));
    }

    public static class cFrameSidingLayers
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cFrameSidingLayers));
    }

    public static class cUpdateFrame
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cUpdateFrame));
    }

    public static class cChangeToDefaultWallFraming
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cChangeToDefaultWallFraming));
    }

    public static class cSplitParts
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cSplitParts));
    }

    public static class cUpdatePartsParameters
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cUpdatePartsParameters));
    }
}

namespace GalvoLio.Revit.FloorPlus.Commands.Studs
{
    public static class cRestoreDeletedElements
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cRestoreDeletedElements));
    }
}

namespace GalvoLio.Revit.FloorPlus.Commands.Sheathing
{
    public static class cModifyPartSplit
    {
        public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true) => AbsentTool.Start("FloorPlus", nameof(cModifyPartSplit));
    }
}
