/*
 * Draws one PNG per bar that has a location curve: its line as the view sees it, fitted to the
 * picture, with its length. The PNG is imported as an image type and placed in a row below the
 * crop box of each front elevation of the assembly. For an existing assembly, every image already
 * in those views is deleted first. The options are read once, in the constructor, and they decide
 * whether anything is drawn and the picture's size, pen width and label.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.SmartAssemblies.TMP.Rebars.Options;
using GalvoLio.WorkshopDrawings.Image;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Rebars
{
    /// <summary>
    /// Pictures of the assembly's bars (their shape with the length of each straight part), drawn by the rebar image
    /// options and placed in a row under the assembly in its front elevations.
    /// </summary>
    public class RebarImageService
    {
        public const string ImageFolder = "RebarImages";

        private readonly Document _doc;
        /// <summary>
        /// False means the views may already hold images from an earlier run.
        /// </summary>
        private readonly bool _isNewAssembly;
        private readonly ImageGeneratorOptions _options;

        public RebarImageService(Document doc, bool isNewAssembly = true)
        {
            _doc = doc;
            _isNewAssembly = isNewAssembly;
            _options = new RebarImageOptionsProvider().Get();
        }

        public void GenerateImages(List<Element> members, AssemblyViewConfig config)
        {
            if (!_options.GenerateImages)
                return;
            // Only bars with a curve location are kept, because Draw casts the location to
            // LocationCurve.
            var rebars = members.Where(x => x.Category?.Id.Value == (long)BuiltInCategory.OST_Rebar && x.Location is LocationCurve).ToList();
            // The first valid assembly id among the members; null when none has one.
            var assemblyId = members.Select(x => x.AssemblyInstanceId).FirstOrDefault(x => x != ElementId.InvalidElementId);
            if (rebars.Count == 0 || assemblyId == null)
                return;
            var views = new FilteredElementCollector(_doc).OfClass(typeof(ViewSection)).Cast<ViewSection>()
                .Where(x => x.AssociatedAssemblyInstanceId == assemblyId && AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.ElevationFront).ToList();
            foreach (var view in views)
            {
                if (!_isNewAssembly)
                {
                    // Every image owned by the view is removed, not only bar pictures.
                    var old = new FilteredElementCollector(_doc).OfClass(typeof(ImageInstance)).Where(x => x.OwnerViewId == view.Id).Select(x => x.Id).ToList();
                    if (old.Count > 0)
                        _doc.Delete(old);
                }
                var crop = view.CropBox;
                // Pixels to model feet: 96 pixels per inch, 12 inches per foot, times the scale.
                // Example: 192 px at scale 20 is 2 in, or about 0.167 ft on paper, and 3.33 ft in
                // the model.
                double width = _options.Width / 96.0 / 12 * view.Scale;
                for (int i = 0; i < rebars.Count; i++)
                {
                    // A new image type is made for each bar in each view, because the drawing
                    // depends on the view's directions.
                    var type = ImageType.Create(_doc, new ImageTypeOptions(Draw(rebars[i], view), false, ImageTypeSource.Import));
                    // Slot i is centred at (i + 0.5) widths from the crop box's left edge, one
                    // picture height below its bottom. The point is taken from crop box
                    // coordinates into the model by the box's transform.
                    XYZ center = crop.Transform.OfPoint(new XYZ(crop.Min.X + width * (i + 0.5), crop.Min.Y - _options.Height / 96.0 / 12 * view.Scale, 0));
                    ImageInstance.Create(_doc, view, type.Id, new ImagePlacementOptions(center, BoxPlacement.Center));
                }
            }
        }

        /// <summary>
        /// The bar's line as the view shows it, fitted into the picture, with its length in the model's units.
        /// </summary>
        private string Draw(Element rebar, View view)
        {
            var curve = ((LocationCurve)rebar.Location).Curve;
            // The folder is created if it is missing. The file is named by the bar's UniqueId, so
            // each view's drawing overwrites the last one.
            var folder = Path.Combine(GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning(), ImageFolder);
            Directory.CreateDirectory(folder);
            var path = Path.Combine(folder, rebar.UniqueId + ".png");
            using (var bitmap = new Bitmap(_options.Width, _options.Height))
            using (var graphics = Graphics.FromImage(bitmap))
            using (var pen = new Pen(Color.Black, _options.LineWidth))
            {
                graphics.Clear(Color.White);
                // The image y axis grows downward, so the up component is negated.
                PointF Project(XYZ p) => new PointF((float)p.DotProduct(view.RightDirection), (float)-p.DotProduct(view.UpDirection));
                var a = Project(curve.GetEndPoint(0));
                var b = Project(curve.GetEndPoint(1));
                // The clamp keeps a line that is flat in one direction from dividing by zero.
                // Example: a horizontal bar has spanY 0, clamped to 1e-6, so its height ratio is
                // huge and the width ratio wins.
                float spanX = Math.Max(Math.Abs(b.X - a.X), 1e-6f), spanY = Math.Max(Math.Abs(b.Y - a.Y), 1e-6f);
                // One scale for both axes keeps the proportions, leaving 10 px on each side and 30
                // px above plus 10 px below.
                float scale = Math.Min((_options.Width - 20) / spanX, (_options.Height - 40) / spanY);
                // Moves the line's lower corner to (10, 30), leaving the top strip for the label.
                PointF Fit(PointF p) => new PointF(10 + (p.X - Math.Min(a.X, b.X)) * scale, 30 + (p.Y - Math.Min(a.Y, b.Y)) * scale);
                graphics.DrawLine(pen, Fit(a), Fit(b));
                if (_options.ShowSegmentLengths)
                    graphics.DrawString(UnitUtilities.MyUnit.CovertFromApiWithRoundingLengthOnly(curve.Length, _doc).ToString(CultureInfo.InvariantCulture), SystemFonts.DefaultFont, Brushes.Black, 10, 5);
                bitmap.Save(path, ImageFormat.Png);
            }
            return path;
        }
    }
}
