using System.Drawing;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;

namespace GalvoLio.Revit.SmartAssemblies.Core
{
    public enum AssemblyChangeType
    {
        INVALID,
        UpToDate,
        NeedUpdate,
        ConfigurationDeleted
    }

    /// <summary>
    /// The colours of the assembly rows of the panel, by their state.
    /// </summary>
    public static class AssemblyColors
    {
        public static Color UpToDate = Color.FromArgb(198, 239, 206);
        public static Color NeedsUpdate = Color.FromArgb(255, 235, 156);
        public static Color DeletedWTC = Color.FromArgb(255, 199, 206);
    }

    /// <summary>
    /// What the panel shows of an assembly: the configuration it keeps, and whether it is up to date with it.
    /// </summary>
    public class AssemblyDataForMoifyForm
    {
        public AssemblyChangeType ChangeType = AssemblyChangeType.INVALID;
        public AssemblyInfo ExtendedData;

        /// <summary>
        /// The configuration is gone from the repository: ConfigurationDeleted; changed since the assembly was
        /// updated by it: NeedUpdate; else UpToDate.
        /// </summary>
        public void FillInfo(AssemblyViewConfigRepository repository, Element main)
        {
            var conf = repository?.GetConfiguration(ExtendedData.ConfigurationName);
            if (conf == null)
                ChangeType = AssemblyChangeType.ConfigurationDeleted;
            else if (conf.Date != ExtendedData.ConfigurationDate)
                ChangeType = AssemblyChangeType.NeedUpdate;
            else
                ChangeType = AssemblyChangeType.UpToDate;
        }
    }
}
