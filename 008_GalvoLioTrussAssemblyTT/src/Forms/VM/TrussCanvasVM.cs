using System;
using System.Collections.Generic;
using System.Linq;
using Canvas;

namespace GalvoLio.Truss.AssemblyTT.Forms.VM
{
    /// <summary>
    /// The truss drawn on the profile editor's canvas: its points in model units and the view onto them.
    /// </summary>
    public class TrussCanvasVM
    {
        public List<UnitPoint> ModelPoints { get; } = new List<UnitPoint>();
        public double ViewWidth { get; set; } = 800;
        public double ViewHeight { get; set; } = 450;
        public double Zoom { get; private set; } = 1;
        public UnitPoint Center { get; private set; }

        /// <summary>
        /// Centres the view on the truss and zooms so that all of it shows.
        /// </summary>
        public void ZoomToModel()
        {
            double minX = ModelPoints.Min(p => p.X), maxX = ModelPoints.Max(p => p.X);
            double minY = ModelPoints.Min(p => p.Y), maxY = ModelPoints.Max(p => p.Y);
            Center = new UnitPoint((minX + maxX) / 2, (minY + maxY) / 2);
            Zoom = Math.Min(ViewWidth / Math.Max(maxX - minX, 1e-9), ViewHeight / Math.Max(maxY - minY, 1e-9));
        }
    }
}
