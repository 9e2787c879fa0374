/*
 * Turns a list of elements into the DataTable the element browser binds to. CreateDataTable first
 * gathers every parameter name found on the elements and their types. It then picks the columns:
 * grouping parameters first, then the selected ones (or every found name when none are selected),
 * keeping only names that were actually found. Each row stores its ElementInfoCS and the set of
 * column names its element really has. The browser uses that set to allow edits, and uses
 * GetParameter and GetValue to read and write the same parameters. LoadSelectedParameters has to
 * run before CreateDataTable for a saved choice to apply.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.SerializationUtils;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// Builds the element browser's table: one row per element, one column per selected parameter, the grouping
    /// parameters first. The rows carry their ElementInfoCS and the names of the parameters the element has.
    /// </summary>
    public class ElementInfoControler4SelectedParameters
    {
        public const string ColumnName_AGAElementHid = "AGAElementHid";
        public const string ColumnName_AGAElementHIDParameters = "AGAElementHIDParameters";

        /// <summary>
        /// The parameters shown; when empty, every parameter of the elements and their types.
        /// </summary>
        public List<string> SelectedParameters = new List<string>();

        /// <summary>
        /// The parameters by which the rows are ordered.
        /// </summary>
        public List<string> GroupingParameters = new List<string>();

        /// <summary>
        /// Reads the parameters chosen for a category, "sp_&lt;category&gt;&lt;configuration&gt;.xml" and
        /// "grouping_sp_&lt;category&gt;&lt;configuration&gt;.xml" in the tool's application data folder (lists of names).
        /// </summary>
        public void LoadSelectedParameters(string categoryName, string configurationName)
        {
            string folder = ApplicationData.GetApplicationDataAndToolFolder();
            // For category "Walls" and configuration "A", this reads "sp_WallsA.xml". A null
            // category name adds nothing, which gives "sp_A.xml".
            SelectedParameters = ReadNames(Path.Combine(folder, "sp_" + categoryName + configurationName + ".xml"));
            GroupingParameters = ReadNames(Path.Combine(folder, "grouping_sp_" + categoryName + configurationName + ".xml"));
        }

        private static List<string> ReadNames(string fileName)
        {
            // A missing file gives an empty list: every parameter is shown, or nothing is grouped.
            if (!File.Exists(fileName))
                return new List<string>();
            // A file that does not yield a List<string> also gives an empty list.
            return Serializer.DeserializeXml(typeof(List<string>), fileName, true, false) as List<string> ?? new List<string>();
        }

        public virtual DataTable CreateDataTable(List<ElementInfoCS> elements, out Dictionary<string, ParameterInfo> allParameters)
        {
            var found = new Dictionary<string, ParameterInfo>();
            foreach (ElementInfoCS info in elements)
            {
                // Instance parameters are gathered before type parameters, and the first name seen
                // wins. So a name found on both an element and its type is treated as an instance
                // parameter, and the first element that has a name decides its storage type and
                // read-only flag for every row.
                AddParameters(found, info.Element, false);
                AddParameters(found, GetElementType(info.Element), true);
            }

            // With nothing selected, every found name is shown, sorted by name.
            IEnumerable<string> shown = SelectedParameters.Count > 0 ? SelectedParameters : found.Keys.OrderBy(x => x);
            // Example: grouping [Level, Mark], selected [Mark, Comments, Missing], and found
            // Level, Mark, Comments give the keys Level, Mark, Comments. Missing is dropped, and
            // Mark appears once. The columns below are added by enumerating this map.
            allParameters = GroupingParameters.Concat(shown).Distinct().Where(found.ContainsKey).ToDictionary(x => x, x => found[x]);

            var dataTable = new DataTable();
            // The two bookkeeping columns come first; ElementBrowser hides them.
            dataTable.Columns.Add(ColumnName_AGAElementHid, typeof(ElementInfoCS));
            dataTable.Columns.Add(ColumnName_AGAElementHIDParameters, typeof(HashSet<string>));
            foreach (ParameterInfo parameterInfo in allParameters.Values)
                dataTable.Columns.Add(parameterInfo.Name, GetColumnType(parameterInfo.StorageType));

            foreach (ElementInfoCS info in elements)
            {
                DataRow dataRow = dataTable.NewRow();
                dataRow[ColumnName_AGAElementHid] = info;
                var hasParameters = new HashSet<string>();
                foreach (ParameterInfo parameterInfo in allParameters.Values)
                {
                    Parameter parameter = GetParameter(info.Element, parameterInfo);
                    // A parameter the element lacks leaves the cell DBNull and keeps its name out
                    // of the set, so CellBeginEdit refuses edits to that cell.
                    if (parameter == null)
                        continue;
                    hasParameters.Add(parameterInfo.Name);
                    dataRow[parameterInfo.Name] = GetValue(parameter);
                }
                dataRow[ColumnName_AGAElementHIDParameters] = hasParameters;
                dataTable.Rows.Add(dataRow);
            }
            // For grouping [Level, Mark], the sort string is "[Level], [Mark]"; the brackets let
            // names with spaces work. With no grouping parameter the string is empty and the rows
            // keep the element order.
            dataTable.DefaultView.Sort = string.Join(", ", GroupingParameters.Where(allParameters.ContainsKey).Select(x => "[" + x + "]"));
            return dataTable;
        }

        private static void AddParameters(Dictionary<string, ParameterInfo> found, Element element, bool isType)
        {
            // Null when there is no element, for example a type that could not be found.
            if (element == null)
                return;
            foreach (Parameter parameter in element.Parameters)
            {
                string name = parameter.Definition.Name;
                // The first element that has a name fixes its ParameterInfo.
                if (!found.ContainsKey(name))
                    found[name] = new ParameterInfo(name, parameter.StorageType, name) { IsTypeParameter = isType, IsReadOnly = parameter.IsReadOnly };
            }
        }

        private static Element GetElementType(Element element)
        {
            return element.Document.GetElement(element.GetTypeId());
        }

        /// <summary>
        /// The parameter a column shows for the element: its own, or its type's for a type parameter.
        /// </summary>
        public static Parameter GetParameter(Element element, ParameterInfo parameterInfo)
        {
            // A type parameter is read from and written to the type, so changing it changes every
            // element of that type.
            Element owner = parameterInfo.IsTypeParameter ? GetElementType(element) : element;
            return owner?.LookupParameter(parameterInfo.Name);
        }

        public static object GetValue(Parameter parameter)
        {
            // A parameter without a value becomes DBNull, which shows as an empty cell.
            if (!parameter.HasValue)
                return DBNull.Value;
            switch (parameter.StorageType)
            {
                case StorageType.Double: return parameter.AsDouble();
                case StorageType.Integer: return parameter.AsInteger();
                // An ElementId is stored as its long Value, which matches the long column type
                // from GetColumnType.
                case StorageType.ElementId: return parameter.AsElementId().Value;
                default: return parameter.AsString();
            }
        }

        /// <summary>
        /// Has to match the types returned by GetValue, or assigning a value to the DataRow would
        /// fail.
        /// </summary>
        private static Type GetColumnType(StorageType storageType)
        {
            switch (storageType)
            {
                case StorageType.Double: return typeof(double);
                case StorageType.Integer: return typeof(int);
                case StorageType.ElementId: return typeof(long);
                default: return typeof(string);
            }
        }
    }

    /// <summary>
    /// The element controller of the Modify2 element browser (MODIFY2_TEST).
    /// </summary>
    public class ElementInfoControlerModify2 : ElementInfoControler4SelectedParameters
    {
    }
}
