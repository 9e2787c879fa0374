using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using GalvoLio.ElementUtils;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Selection
{
    /// <summary>
    /// The host a frame stands on.
    /// </summary>
    public class FrameHost
    {
        public Element DirectFrameHost { get; set; }
    }

    /// <summary>
    /// A member of a frame and the host of its frame.
    /// </summary>
    public class WallAndFrame
    {
        public FamilyInstance Stud { get; set; }

        public FrameHost FrameHost { get; set; }
    }

    /// <summary>
    /// Finds the frame the user means through one of its members (a stud, a plate, a beam of the frame).
    /// </summary>
    public static class WallStudSelectionManager
    {
        /// <summary>
        /// The frame of the selected member; when none is selected and prompt is set, of the member the user picks.
        /// Null when there is none.
        /// </summary>
        public static WallAndFrame GetSingleFrameFromStud(UIDocument uiDoc, bool prompt)
        {
            var filter = new StudSelectionFilter();
            var stud = SelectionUtils.GetElementsFromSelection(uiDoc, filter).FirstOrDefault();
            if (stud == null && prompt)
            {
                try
                {
                    stud = uiDoc.Document.GetElement(uiDoc.Selection.PickObject(ObjectType.Element, filter, "Select a member of the frame"));
                }
                catch (Autodesk.Revit.Exceptions.OperationCanceledException)
                {
                    return null;
                }
            }
            if (stud == null)
                return null;
            var member = (FamilyInstance)stud;
            return new WallAndFrame { Stud = member, FrameHost = new FrameHost { DirectFrameHost = member.Host } };
        }

        private class StudSelectionFilter : ISelectionFilter
        {
            public bool AllowElement(Element elem)
            {
                return elem is FamilyInstance instance && instance.Host != null;
            }

            public bool AllowReference(Reference reference, XYZ position)
            {
                return false;
            }
        }
    }
}
