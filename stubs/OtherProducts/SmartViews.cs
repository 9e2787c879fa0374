// Stand-in for SmartViews, the product that makes, updates and places the views of framed elements, whose code is
// not part of this build: the entry points the CLT menus call, each answering Failed.
using System.IO;
using Autodesk.Revit.UI;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.SmartViews.Starts
{
    public class SmartViewsGenerate
    {
        private readonly bool _forMultipleElements;

        public SmartViewsGenerate(bool forMultipleElements)
        {
            _forMultipleElements = forMultipleElements;
        }

        public Result Start(UIApplication uiApp) =>
            AbsentTool.Start("SmartViews", _forMultipleElements ? "Create views for multiple elements" : "Create views");

        /// <summary>
        /// The file the SmartDimensions settings of the views are kept in, in the running tool's folder.
        /// </summary>
        public static string GetSmartDimensionsAppSettingsPathNoUnits() =>
            Path.Combine(ApplicationData.GetApplicationDataAndToolFolder(), "SmartDimensions.xml");
    }

    public class SmartViewsUpdate
    {
        public SmartViewsUpdate(bool forMultipleElements)
        {
        }

        public Result Start(UIApplication uiApp) => AbsentTool.Start("SmartViews", "Update views");
    }
}

namespace GalvoLio.Revit.SmartViews.Commands
{
    public class cDeleteViews
    {
        public Result Start(UIApplication uiApp) => AbsentTool.Start("SmartViews", nameof(cDeleteViews));
    }

    public class cPlaceSheet
    {
        public Result Start(UIApplication uiApp) => AbsentTool.Start("SmartViews", nameof(cPlaceSheet));
    }
}
