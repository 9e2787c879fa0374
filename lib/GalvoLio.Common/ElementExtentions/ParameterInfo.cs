using Autodesk.Revit.DB;

namespace GalvoLio.ElementExtentions
{
    /// <summary>
    /// A column of the element browser: the parameter it shows, or a value its data proceeder computes.
    /// </summary>
    public class ParameterInfo
    {
        public ParameterInfo(string name, StorageType storageType, string key)
        {
            Name = name;
            StorageType = storageType;
            Key = key;
        }

        public string Name { get; }
        public StorageType StorageType { get; }

        /// <summary>
        /// The name the column is known by in code, whatever its shown name.
        /// </summary>
        public string Key { get; }

        /// <summary>
        /// The value is the element type's: a change applies to every element of the type.
        /// </summary>
        public bool IsTypeParameter { get; set; }
        public bool IsReadOnly { get; set; }
    }
}
