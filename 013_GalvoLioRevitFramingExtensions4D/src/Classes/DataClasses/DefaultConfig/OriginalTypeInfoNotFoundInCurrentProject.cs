/*
 * Keeps a copy of a type's name, family name, UID, width and depth, taken from a
 * CommonTypeInfoBase, a SerializedType or raw values. The two IsEqaulTo overloads match such a
 * source against the copy by name, family and UID only, and return false for a null source.
 */
using static GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.OpeningModel.Configurations.LayeredTypes;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig {
    public class OriginalTypeInfoNotFoundInCurrentProject {
        public string TypeName { get; set; }

        /// <summary>
        /// Has no setter, so only the constructors can set the family name, while the type name and
        /// UID stay writable.
        /// </summary>
        public string TypeFamilyName { get; }

        public string TypeUID { get; set; }

        public double Width { get; set; }
        public double Depth { get; set; }

        public OriginalTypeInfoNotFoundInCurrentProject(CommonTypeInfoBase commonTypeInfo) {
            this.TypeName = commonTypeInfo.TypeName;
            this.TypeFamilyName = commonTypeInfo.TypeFamilyName;
            this.TypeUID = commonTypeInfo.TypeUID;
            this.Width = commonTypeInfo.Width;
            this.Depth = commonTypeInfo.Depth;
        }

        public OriginalTypeInfoNotFoundInCurrentProject(SerializedType commonTypeInfo) {
            this.TypeName = commonTypeInfo.TypeName;
            this.TypeFamilyName = commonTypeInfo.TypeFamilyName;
            this.TypeUID = commonTypeInfo.TypeUID;
            this.Width = commonTypeInfo.Width;
            this.Depth = commonTypeInfo.Depth;
        }


        /// <summary>
        /// Takes the family name first and the type name second, which is the reverse of the
        /// property order.
        /// </summary>
        public OriginalTypeInfoNotFoundInCurrentProject(string typeFamilyName, string typeName, string typeUid,
            double width, double depth) {
            TypeFamilyName = typeFamilyName;
            TypeName = typeName;
            TypeUID = typeUid;
            Width = width;
            Depth = depth;
        }


        public bool IsEqaulTo(CommonTypeInfoBase commonTypeInfo) {
            if (commonTypeInfo == null) {
                return false;
            }

            // Width and depth are left out, so a type whose size changed still matches. String ==
            // is ordinal and case-sensitive, and two null names count as equal.
            return commonTypeInfo.TypeName == this.TypeName
                   && commonTypeInfo.TypeFamilyName == this.TypeFamilyName
                   && commonTypeInfo.TypeUID == this.TypeUID;
        }

        public bool IsEqaulTo(SerializedType commonTypeInfo) {
            if (commonTypeInfo == null) {
                return false;
            }

            // Uses the same three-field rule as the CommonTypeInfoBase overload.
            return commonTypeInfo.TypeName == this.TypeName
                   && commonTypeInfo.TypeFamilyName == this.TypeFamilyName
                   && commonTypeInfo.TypeUID == this.TypeUID;
        }
    }
}
