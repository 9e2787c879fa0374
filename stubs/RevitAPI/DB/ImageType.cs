// Stand-in for the Revit API: raster images loaded into the model, which image parameters name.
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public enum ImageTypeSource { Import = 0, Link = 1 }

    public partial class ImageTypeOptions
    {
        public ImageTypeOptions(string path, bool useRelativePath, ImageTypeSource sourceType)
        {
            // This stub ignores useRelativePath and sourceType, unlike Revit's ImageTypeOptions,
            // which keeps both as properties.
            Path = path;
        }

        public string Path { get; set; }
    }

    public partial class ImageType : ElementType
    {
        public string Path { get; private set; }

        public static ImageType Create(Document document, ImageTypeOptions options)
        {
            var imageType = new ImageType { Path = options.Path };
            imageType.Name = System.IO.Path.GetFileName(options.Path);
            return document.AddElement(imageType);
        }

        internal override void ReadXml(XElement xml) => Path = (string)xml.Attribute("path");
        internal override void WriteXml(XElement xml) => xml.SetAttributeValue("path", Path);
    }
}
