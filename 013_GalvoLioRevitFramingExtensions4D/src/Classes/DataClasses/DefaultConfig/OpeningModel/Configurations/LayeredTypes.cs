/*
 * Holds two nested member-type shapes, each with the same five properties: a type name, a family
 * name, an identifier, and a width and a depth.
 */
namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.OpeningModel.Configurations
{
    /// <summary>
    /// The member types of a layered configuration, as the configuration stores them.
    /// </summary>
    public class LayeredTypes
    {
        public class CommonTypeInfoBase
        {
            public string TypeName { get; set; }
            public string TypeFamilyName { get; set; }
            public string TypeUID { get; set; }
            public double Width { get; set; }
            public double Depth { get; set; }
        }

        /// <summary>
        /// Has the same properties as CommonTypeInfoBase but does not derive from it, so a value of
        /// one cannot be used where the other is expected.
        /// </summary>
        public class SerializedType
        {
            public string TypeName { get; set; }
            public string TypeFamilyName { get; set; }
            public string TypeUID { get; set; }
            public double Width { get; set; }
            public double Depth { get; set; }
        }
    }
}
