/*
 * Divides the parts of the walls that pass PartUtils' check for part creation, all inside one
 * transaction. ApplyConfiguration first checks the panel size and collects the walls. A wall
 * without parts gets them, and for each part any part maker found is removed. Each part then goes
 * to SplitPart, which builds vertical and horizontal cut lines and divides the part on a sketch
 * plane through the wall's line.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM;

namespace GalvoLio.Revit.SmartDetails.Commands.SplitParts;

/// <summary>
/// Splits the walls' parts into panels of a part configuration's size: joints every panel width along a wall from
/// its start, and every panel height up from its base. A wall gets its parts first; a part split before is split
/// again by the new size.
/// </summary>
public class PartSplitterTool
{
    private readonly Document _document;

    public PartSplitterTool(Document document)
    {
        _document = document;
    }

    public void ApplyConfiguration(PartConfigurationVM configuration)
    {
        // This is checked before the transaction starts. A width or height of zero or less would
        // keep the loops in SplitPart from ever passing the wall's length or the box top.
        if (configuration.PanelWidth <= 0 || configuration.PanelHeight <= 0)
            throw new System.ArgumentException(Localization.GetString("messagePanelSizeNotPositive", "The panel width and height must be more than zero."));
        using (var transaction = new Transaction(_document, Localization.GetString("cSplitParts")))
        {
            transaction.Start();
            List<ElementId> wallIds = new FilteredElementCollector(_document).OfClass(typeof(Wall)).ToElementIds()
                .Where(x => PartUtils.AreElementsValidForCreateParts(_document, new List<ElementId> { x })).ToList();
            foreach (ElementId wallId in wallIds)
            {
                // A wall without parts gets them first, so that GetAssociatedParts below has parts
                // to return.
                if (!PartUtils.HasAssociatedParts(_document, wallId))
                    PartUtils.CreateParts(_document, new List<ElementId> { wallId });
                foreach (ElementId partId in PartUtils.GetAssociatedParts(_document, wallId, true, false))
                {
                    // Any part maker found for the part is deleted first, in the same transaction,
                    // before SplitPart divides the part.
                    PartMaker partMaker = PartUtils.GetAssociatedPartMaker(_document, partId);
                    if (partMaker != null)
                        _document.Delete(partMaker.Id);
                    SplitPart((Wall)_document.GetElement(wallId), partId, configuration);
                }
            }
            // The commit comes only after every wall is done. If an exception is thrown earlier,
            // the transaction is disposed uncommitted, and Revit rolls back every wall's changes.
            transaction.Commit();
        }
    }

    private void SplitPart(Wall wall, ElementId partId, PartConfigurationVM configuration)
    {
        // Precondition: the wall's location curve must be a Line, or the cast throws.
        Line line = (Line)((LocationCurve)wall.Location).Curve;
        BoundingBoxXYZ box = _document.GetElement(partId).get_BoundingBox(null);
        var curves = new List<Curve>();
        // Vertical joints fall at each multiple of the panel width along the raw line parameter
        // and stop short of the end. For example, a 10 ft wall with 4 ft panels gets joints at 4
        // and 8. The 1e-9 tolerance keeps a joint off the end when the length is an exact
        // multiple.
        for (double u = configuration.PanelWidth; u < line.Length - 1e-9; u += configuration.PanelWidth)
        {
            XYZ point = line.Evaluate(u, false);
            // Each vertical joint spans the part's bounding box, from its bottom to its top.
            curves.Add(Line.CreateBound(new XYZ(point.X, point.Y, box.Min.Z), new XYZ(point.X, point.Y, box.Max.Z)));
        }
        // Horizontal joints fall every panel height up from the box bottom. For example, a box
        // from 0 to 10 with a height of 3 gets joints at 3, 6 and 9.
        for (double z = box.Min.Z + configuration.PanelHeight; z < box.Max.Z - 1e-9; z += configuration.PanelHeight)
        {
            // Each horizontal joint runs the whole wall line at its height, from the start point
            // to the end point.
            curves.Add(Line.CreateBound(new XYZ(line.GetEndPoint(0).X, line.GetEndPoint(0).Y, z), new XYZ(line.GetEndPoint(1).X, line.GetEndPoint(1).Y, z)));
        }
        // A part too small for any joint is left undivided, and no sketch plane is made for it.
        if (curves.Count == 0)
            return;
        // The plane's normal is the wall direction crossed with the up axis, which is horizontal
        // and square to the wall. The plane therefore contains the wall line and every cut line
        // built above.
        SketchPlane sketchPlane = SketchPlane.Create(_document, Plane.CreateByNormalAndOrigin(line.Direction.CrossProduct(XYZ.BasisZ), line.GetEndPoint(0)));
        PartUtils.DivideParts(_document, new List<ElementId> { partId }, new List<ElementId>(), curves, sketchPlane.Id);
    }
}
