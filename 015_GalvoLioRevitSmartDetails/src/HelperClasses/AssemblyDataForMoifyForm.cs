/*
 * Sorts an element the browser lists into one change state by comparing the info saved on it
 * (ExtendedData) with the element as it is now and with the repository's configuration of the
 * saved name.
 */
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartDetails.HelperClasses
{
    public enum ElementChangeType
    {
        UpToDate,
        UpToDateWithGravityPoint,
        NeedUpdate,
        GeometryChanged,
        ConfigurationDeleted,
        ElementWithCopieSchema,
    }

    /// <summary>
    /// The details state of an element the SmartDetails browser lists.
    /// </summary>
    public class AssemblyDataForMoifyForm
    {
        /// <summary>
        /// Has to be set before FillInfo, which reads it first.
        /// </summary>
        public IHInfo ExtendedData;
        public ElementChangeType ChangeType;

        /// <summary>
        /// Compares what the element keeps (ExtendedData) with the element and the configuration as they are now.
        /// </summary>
        public void FillInfo(SmartDetailsConfigurationRepository repository, Element element)
        {
            SmartDetailsConfiguration configuration = repository.GetConfigByName(ExtendedData.ConfigurationName);
            // Checks run in this order and the first match wins: copied info hides a deleted
            // configuration, and a moved element whose configuration also has a newer revision
            // shows GeometryChanged, not NeedUpdate.
            if (ExtendedData.ElementUniqueId != element.UniqueId)
                ChangeType = ElementChangeType.ElementWithCopieSchema;
            else if (configuration == null)
                ChangeType = ElementChangeType.ConfigurationDeleted;
            else if (ExtendedData.GeometryKey != IHInfo.GetGeometryKey(element))
                ChangeType = ElementChangeType.GeometryChanged;
            else if (ExtendedData.ConfigurationRevision != configuration.Revision)
                ChangeType = ElementChangeType.NeedUpdate;
            else if (ExtendedData.ElementGravityPoint.InsertedGravityPointGuid != "")
                ChangeType = ElementChangeType.UpToDateWithGravityPoint;
            else
                ChangeType = ElementChangeType.UpToDate;
        }
    }
}
