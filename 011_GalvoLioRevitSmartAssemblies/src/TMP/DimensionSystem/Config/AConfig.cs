/*
 * A serializable subclass of a workshop manager base type that adds one public boolean field,
 * initialised true, and can pass a document to the base constructor.
 */
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Config
{
    [System.Serializable]
    public class AConfig : Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx.DefaultWorkShopmanager
    {
        public bool AAAAAAAAAAAAAAAAAAAAA = true;

        public AConfig()
        {

        }
        public AConfig(Document doc) : base(doc)
        {

        }
    }
}
