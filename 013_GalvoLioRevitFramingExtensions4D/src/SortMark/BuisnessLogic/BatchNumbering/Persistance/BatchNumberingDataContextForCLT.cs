using System.ComponentModel;
using System.Linq;
using GalvoLio.Utilities.Extensions;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering.Persistance
{
    /// <summary>
    /// Which batch numbering configuration numbers each kind of wood-framing (CLT) element.
    /// </summary>
    public static class BatchNumberingDataContextForCLT
    {
        public enum BatchNumeringCltTypes
        {
            [Description("CLT Elements")]
            Elements,

            [Description("CLT Types")]
            Types,

            [Description("CLT Members")]
            Members
        }

        /// <summary>
        /// The id of the kept configuration named for the kind; null while there is none.
        /// </summary>
        public static string GetCltTypesGUID(BatchNumeringCltTypes type)
        {
            return new ElementBatchNumberingConfig(null).LoadConfigurations().FirstOrDefault(c => c.Name == type.GetDescription())?.Guid;
        }

        /// <summary>
        /// The name of the kind in the OAK sub-product.
        /// </summary>
        public static string DescriptionOAKBatchNumeringCltTypes(BatchNumeringCltTypes type)
        {
            return "OAK " + type;
        }
    }
}
