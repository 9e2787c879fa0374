/*
 * Places and removes family instances for elements and records what it placed in the info stored
 * on each element (IHInfo). Every public action passes a per-element lambda to Run, which wraps
 * the whole list in one transaction; the actions that return a list gather warnings, such as a
 * missing type or configuration, and skip that element instead of stopping. An element's own
 * earlier details are deleted first, Insert then writes a fresh info, and only after that is a
 * gravity point placed, since InsertGravityPoint reads the info Insert saved.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartDetails.HelperClasses
{
    /// <summary>
    /// The SmartDetails actions on elements: a configuration's detail is placed at each end of an element's line
    /// (or at its point), its gravity point at the middle; the element keeps what was inserted (IHInfo). Each
    /// action runs in a transaction of its own and returns its warnings.
    /// </summary>
    public static class DetailsManager
    {
        public static List<string> InsertDetails(List<Element> elements, SmartDetailsConfiguration configuration, bool insertGravityPoint)
        {
            var warnings = new List<string>();
            // The detail type is looked up for each element, so a missing type adds one warning
            // per element and leaves every element as it was.
            Run(elements, Localization.GetString("buttonInsertDetails"), element =>
            {
                FamilySymbol symbol = GetSymbol(element.Document, configuration.DetailTypeName, warnings);
                if (symbol == null)
                    return;
                IHInfo info = IHInfo.GetPersisted(element);
                // Info copied from another element is not deleted here, as DeleteInserted checks
                // ownership, but Insert overwrites it, so the new info carries this element's
                // unique id.
                if (info != null)
                    DeleteInserted(element, info, true);
                Insert(element, configuration, configuration.Revision, symbol);
                if (insertGravityPoint)
                    InsertGravityPoint(element, configuration, warnings);
            });
            return warnings;
        }

        /// <summary>
        /// Inserts the details again with the configuration each element has.
        /// </summary>
        public static List<string> UpdateElements(List<Element> elements, SmartDetailsConfigurationRepository repository)
        {
            var warnings = new List<string>();
            Run(elements, Localization.GetString("buttonUpdateElements"), element =>
            {
                // When the repository returns no configuration for the saved name, a warning names
                // the element and it is left untouched; otherwise the details follow the
                // configuration's current revision.
                SmartDetailsConfiguration configuration = GetConfiguration(element, repository, warnings);
                if (configuration != null)
                    Reinsert(element, configuration, configuration.Revision, warnings);
            });
            return warnings;
        }

        /// <summary>
        /// Inserts the details again with the given configuration in place of the elements' own.
        /// </summary>
        public static List<string> UpdateToConfiguration(List<Element> elements, SmartDetailsConfiguration configuration)
        {
            var warnings = new List<string>();
            // Elements with no info still get details, because Reinsert needs the info only to
            // delete what was there.
            Run(elements, Localization.GetString("buttonUpdateToCurrentDC"), element => Reinsert(element, configuration, configuration.Revision, warnings));
            return warnings;
        }

        /// <summary>
        /// Places the details where the elements are now; the configuration's revision they were made with stays.
        /// </summary>
        public static List<string> UpdateByGeometry(List<Element> elements, SmartDetailsConfigurationRepository repository)
        {
            var warnings = new List<string>();
            Run(elements, Localization.GetString("buttonUpdateElementsByGeom"), element =>
            {
                SmartDetailsConfiguration configuration = GetConfiguration(element, repository, warnings);
                // Passing the saved revision keeps an element that was also behind its
                // configuration marked as needing an update: saved revision 3, configuration at 5,
                // the new info records 3.
                if (configuration != null)
                    Reinsert(element, configuration, IHInfo.GetPersisted(element).ConfigurationRevision, warnings);
            });
            return warnings;
        }

        /// <summary>
        /// Removes the element's own details and gravity point, then the stored info; copied info
        /// is removed from the element while the details it names, which belong to another element,
        /// stay.
        /// </summary>
        public static void DeleteDetails(List<Element> elements)
        {
            Run(elements, Localization.GetString("buttonDeleteDetails", "Delete Details"), element =>
            {
                IHInfo info = IHInfo.GetPersisted(element);
                if (info == null)
                    return;
                DeleteInserted(element, info, true);
                element.DeleteEntity(IHInfo.GetSchema());
            });
        }

        public static List<string> InsertGravityPoint(List<Element> elements, SmartDetailsConfigurationRepository repository)
        {
            var warnings = new List<string>();
            Run(elements, Localization.GetString("cInsertGravityPoints"), element =>
            {
                SmartDetailsConfiguration configuration = GetConfiguration(element, repository, warnings);
                if (configuration != null)
                    InsertGravityPoint(element, configuration, warnings);
            });
            return warnings;
        }

        public static void DeleteGravityPoint(List<Element> elements)
        {
            Run(elements, Localization.GetString("buttonDeleteGravityPoint", "Delete Gravity Point"), element =>
            {
                IHInfo info = IHInfo.GetPersisted(element);
                if (info == null || !IsOwn(element, info))
                    return;
                DeleteGravityPointElement(element.Document, info);
                // Clearing the saved id and persisting again keeps the info in step with the
                // model, so FillInfo no longer reports UpToDateWithGravityPoint.
                info.ElementGravityPoint.InsertedGravityPointGuid = "";
                info.Persist(element);
            });
        }

        /// <summary>
        /// An empty list returns before any transaction. The one transaction is opened on the first
        /// element's document, so all elements must come from it; an exception in the action skips
        /// Commit and the whole batch is rolled back.
        /// </summary>
        private static void Run(List<Element> elements, string transactionName, System.Action<Element> action)
        {
            if (elements.Count == 0)
                return;
            using (var transaction = new Transaction(elements[0].Document, transactionName))
            {
                transaction.Start();
                foreach (Element element in elements)
                    action(element);
                transaction.Commit();
            }
        }

        private static SmartDetailsConfiguration GetConfiguration(Element element, SmartDetailsConfigurationRepository repository, List<string> warnings)
        {
            string configurationName = IHInfo.GetPersisted(element)?.ConfigurationName;
            SmartDetailsConfiguration configuration = repository.GetConfigByName(configurationName);
            if (configuration == null)
                warnings.Add(element.Id + ": " + Localization.GetString("messageConfigurationNotFound", "no details configuration") + " '" + configurationName + "'");
            return configuration;
        }

        /// <summary>
        /// The details and gravity point an element's info names are its own only when the info was made for it, not
        /// copied with it from another element.
        /// </summary>
        private static bool IsOwn(Element element, IHInfo info)
        {
            return info.ElementUniqueId == element.UniqueId;
        }

        private static void Reinsert(Element element, SmartDetailsConfiguration configuration, int revision, List<string> warnings)
        {
            FamilySymbol symbol = GetSymbol(element.Document, configuration.DetailTypeName, warnings);
            if (symbol == null)
                return;
            IHInfo info = IHInfo.GetPersisted(element);
            // The gravity point is carried over only when the element had its own; Insert writes a
            // fresh info with an empty gravity point id, so it is placed again at the new middle.
            bool hadGravityPoint = info != null && IsOwn(element, info) && info.ElementGravityPoint.InsertedGravityPointGuid != "";
            if (info != null)
                DeleteInserted(element, info, hadGravityPoint);
            Insert(element, configuration, revision, symbol);
            if (hadGravityPoint)
                InsertGravityPoint(element, configuration, warnings);
        }

        internal static void DeleteInserted(Element element, IHInfo info, bool withGravityPoint)
        {
            if (!IsOwn(element, info))
                return;
            Document document = element.Document;
            // Only ids that still resolve to an element are handed to Delete. The info itself is
            // left as is; callers overwrite or delete it.
            document.Delete(info.DetailIds.Where(x => document.GetElement(x) != null).ToList());
            if (withGravityPoint)
                DeleteGravityPointElement(document, info);
        }

        private static void DeleteGravityPointElement(Document document, IHInfo info)
        {
            // The gravity point is saved by unique id, unlike the details, so the string overload
            // of GetElement is used; if no element is found nothing is deleted.
            Element gravityPoint = document.GetElement(info.ElementGravityPoint.InsertedGravityPointGuid);
            if (gravityPoint != null)
                document.Delete(gravityPoint.Id);
        }

        private static void Insert(Element element, SmartDetailsConfiguration configuration, int revision, FamilySymbol symbol)
        {
            // A fresh info replaces whatever the element held, its geometry key taken now so
            // FillInfo sees no geometry change until the element moves.
            var info = new IHInfo
            {
                ConfigurationName = configuration.ConfigurationName,
                ConfigurationRevision = revision,
                ElementUniqueId = element.UniqueId,
                GeometryKey = IHInfo.GetGeometryKey(element),
            };
            // One detail per end point: two for a curve location, one for a point, none otherwise,
            // with the info still saved.
            foreach (XYZ point in GetEndPoints(element))
                info.DetailIds.Add(element.Document.Create.NewFamilyInstance(point, symbol, StructuralType.NonStructural).Id);
            info.Persist(element);
        }

        private static void InsertGravityPoint(Element element, SmartDetailsConfiguration configuration, List<string> warnings)
        {
            IHInfo info = IHInfo.GetPersisted(element);
            FamilySymbol symbol = GetSymbol(element.Document, configuration.GravityPointTypeName, warnings);
            List<XYZ> points = GetEndPoints(element);
            if (info == null || symbol == null || !IsOwn(element, info) || points.Count == 0)
                return;
            DeleteGravityPointElement(element.Document, info);
            // The middle is the average of the end points: ends (0,0,0) and (10,4,0) give (5,2,0);
            // for a point-located element it is the point itself.
            XYZ middle = points.Aggregate(XYZ.Zero, (sum, x) => sum + x) / points.Count;
            info.ElementGravityPoint.InsertedGravityPointGuid = element.Document.Create.NewFamilyInstance(middle, symbol, StructuralType.NonStructural).UniqueId;
            info.Persist(element);
        }

        private static List<XYZ> GetEndPoints(Element element)
        {
            switch (element.Location)
            {
                case LocationCurve curve:
                    return new List<XYZ> { curve.Curve.GetEndPoint(0), curve.Curve.GetEndPoint(1) };
                case LocationPoint point:
                    return new List<XYZ> { point.Point };
                default:
                    return new List<XYZ>();
            }
        }

        private static FamilySymbol GetSymbol(Document document, string typeName, List<string> warnings)
        {
            // Matches on type name alone across all families, so when two families share a type
            // name the first one the collector yields is used.
            FamilySymbol symbol = new FilteredElementCollector(document).OfClass(typeof(FamilySymbol)).Cast<FamilySymbol>().FirstOrDefault(x => x.Name == typeName);
            if (symbol == null)
            {
                warnings.Add(Localization.GetString("messageTypeNotFound", "The family type is not in the model:") + " '" + typeName + "'");
                return null;
            }
            // Revit needs a symbol active before instances of it are placed; this runs inside the
            // caller's transaction.
            if (!symbol.IsActive)
                symbol.Activate();
            return symbol;
        }
    }
}
