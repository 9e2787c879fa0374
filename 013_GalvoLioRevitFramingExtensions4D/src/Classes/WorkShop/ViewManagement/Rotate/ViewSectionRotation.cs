/*
 * Turns an assembly view in its own plane. The enum names the turn, and the extension tells
 * whether any turn is asked for. The rotater maps the turn to an angle and makes it a rotation
 * about the Z axis. The turn a view gets comes from its configuration item alone.
 */
using System;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.Rotate
{
    /// <summary>
    /// A turn of an assembly view in its own plane.
    /// </summary>
    public enum ViewSectionRotation
    {
        None,
        Clockwise90,
        CounterClockwise90,
        Rotate180
    }

    public static class ViewSectionRotationExtensions
    {
        public static bool IsSomeKindOfRotation(this ViewSectionRotation rotation)
        {
            return rotation != ViewSectionRotation.None;
        }
    }

    public class ViewSectionRotater
    {
        /// <summary>
        /// The turn about the view's direction, as a transform of the view's own axes.
        /// </summary>
        public Transform GeSectionViewRotateTransform(View view, ViewSectionRotation rotation)
        {
            // Stays 0 for None and any unlisted value, which gives the identity transform;
            // Clockwise90 is -π/2, a negative turn about Z by the right-hand rule.
            double angle = 0;
            switch (rotation)
            {
                case ViewSectionRotation.Clockwise90:
                    angle = -Math.PI / 2;
                    break;
                case ViewSectionRotation.CounterClockwise90:
                    angle = Math.PI / 2;
                    break;
                case ViewSectionRotation.Rotate180:
                    angle = Math.PI;
                    break;
            }
            return Transform.CreateRotation(XYZ.BasisZ, angle);
        }
    }

    public static class AssemblyViewRotater
    {
        public static ViewSectionRotation PickRotationType(AssemblyViewConfigItem item, AssemblyViewConfig config)
        {
            // The config is not read; the item's own Rotation is returned as it stands.
            return item.Rotation;
        }
    }
}
