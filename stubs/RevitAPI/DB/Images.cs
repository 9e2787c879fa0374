// Stand-in for the Revit API: raster images placed in a view (an image type shown at a point).
//   <element id="42" class="ImageInstance" type="41" ownerView="10"><point at="1,0,2"/></element>
namespace Autodesk.Revit.DB
{
    public enum BoxPlacement { TopLeft = 0, TopRight = 1, BottomLeft = 2, BottomRight = 3, Center = 4 }

    public partial class ImagePlacementOptions
    {
        public ImagePlacementOptions(XYZ location, BoxPlacement placementPoint)
        {
            Location = location;
        }

        public XYZ Location { get; set; }
    }

    public partial class ImageInstance : Element
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_RasterImages;

        public static ImageInstance Create(Document document, View view, ElementId typeId, ImagePlacementOptions options)
        {
            if (!(document.GetElement(typeId) is ImageType))
                throw new Exceptions.ArgumentException("The type is not an image type.");
            var image = new ImageInstance { OwnerViewId = view.Id, Location = new LocationPoint(options.Location) };
            image.SetTypeId(typeId);
            return document.AddElement(image);
        }
    }
}
