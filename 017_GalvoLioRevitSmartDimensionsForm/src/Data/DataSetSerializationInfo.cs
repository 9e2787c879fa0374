/*
 * Keeps dimensioning presets in one object that is written to and read back from an XML
 * application data file. DefaultTableName names the preset in use among the tables of Ds. The
 * public lists hold each preset's other settings, matched either by position or by the name field
 * of their entries. The small entry classes below are the item types of those lists. RemoveAtIndex
 * keeps the position-matched lists in step when a preset table is dropped.
 */
using System.Collections.Generic;
using System.Data;
using Autodesk.Revit.DB;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.SmartDimensions.Data
{
    /// <summary>
    /// Dimensioning presets: one table a preset in Ds, and beside them the preset's other settings, kept by index
    /// (oneDimensionLine, filteringCategories, unitTypes) or by name (the lists of ...AndName and the like).
    /// </summary>
    public class DataSetSerializationInfo
    {
        /// <summary>
        /// Shared by GetPersited and Persist, so what Persist writes is what GetPersited reads next
        /// time.
        /// </summary>
        private const string categoryPresetsFileName = "PreselectedCategoriesDimensioning.xml";

        /// <summary>
        /// Matched to presets by position, so it must stay aligned with the order of the preset
        /// tables; RemoveAtIndex removes an entry together with its table.
        /// </summary>
        public List<bool> oneDimensionLine = new List<bool>();
        public List<FilteringCategories> filteringCategories = new List<FilteringCategories>();
        public List<FilteringCategoriesAndName> filteringCategoriesAndName = new List<FilteringCategoriesAndName>();
        public List<SelectWidthAndName> selectingWidth = new List<SelectWidthAndName>();
        public List<SelectWidthAndName> dimensionOffsets = new List<SelectWidthAndName>();
        public List<ForgeTypeId> unitTypes = new List<ForgeTypeId>();
        public List<BoolAndName> userSelectedPoints = new List<BoolAndName>();
        public List<MeasureOpeningOptions> OpeningMeasureOptions = new List<MeasureOpeningOptions>();

        public DataSetSerializationInfo()
        {
        }

        /// <summary>
        /// Takes the given DataSet itself, replacing the empty one the property initialiser makes.
        /// </summary>
        public DataSetSerializationInfo(DataSet ds, string defaultTableName)
        {
            Ds = ds;
            DefaultTableName = defaultTableName;
        }

        /// <summary>
        /// Starts as an empty DataSet, so an instance made by the parameterless constructor can
        /// take tables at once.
        /// </summary>
        public DataSet Ds { get; set; } = new DataSet();

        public string DefaultTableName { get; set; }

        public bool Kilnoti { get; set; }

        /// <summary>
        /// The category dimensioning presets, null when none were saved.
        /// </summary>
        public static DataSetSerializationInfo GetPersited()
        {
            return (DataSetSerializationInfo)ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), categoryPresetsFileName, true);
        }

        public void Persist()
        {
            ApplicationData.SerializeXml(this, categoryPresetsFileName);
        }

        /// <summary>
        /// Removes the settings kept at that index and, when it is given, the table itself.
        /// </summary>
        public void RemoveAtIndex(int index, DataTable table)
        {
            // Only oneDimensionLine and filteringCategories are shortened here; the name-keyed
            // lists keep their entries. An index outside a list leaves that list alone. Example:
            // index 2, with three oneDimensionLine entries and two filteringCategories entries,
            // removes only from oneDimensionLine.
            if (index >= 0 && index < oneDimensionLine.Count)
            {
                oneDimensionLine.RemoveAt(index);
            }
            if (index >= 0 && index < filteringCategories.Count)
            {
                filteringCategories.RemoveAt(index);
            }
            // The table is removed by reference, not by index, so a null table leaves Ds
            // unchanged. The caller has to pass the table that sits at the same index for the
            // lists to stay aligned.
            if (table != null)
            {
                Ds.Tables.Remove(table);
            }
        }
    }

    /// <summary>
    /// The engine's AddParallelWalls reads architectural as same orientation, mechanical as same
    /// wall function, and structural as same wall type. With all three off, no walls are added.
    /// </summary>
    public class FilteringCategories
    {
        public bool architectural;
        public bool mechanical;
        public bool structural;

        public FilteringCategories()
        {
        }

        public FilteringCategories(bool architectural, bool mechanical, bool structural)
        {
            this.architectural = architectural;
            this.mechanical = mechanical;
            this.structural = structural;
        }
    }

    /// <summary>
    /// The name ties the entry to a preset table by its name rather than by its position.
    /// </summary>
    public class FilteringCategoriesAndName : FilteringCategories
    {
        public string name;

        public FilteringCategoriesAndName()
        {
        }

        public FilteringCategoriesAndName(bool architectural, bool mechanical, bool structural, string name)
            : base(architectural, mechanical, structural)
        {
            this.name = name;
        }
    }

    /// <summary>
    /// Serves for both the selecting width and the dimension offsets. It is a length in the model's
    /// internal units, since the engine adds it to wall widths.
    /// </summary>
    public class SelectWidthAndName
    {
        public double selectingWidth;
        public string name;

        public SelectWidthAndName()
        {
        }

        public SelectWidthAndName(double selectingWidth, string name)
        {
            this.selectingWidth = selectingWidth;
            this.name = name;
        }
    }

    public class BoolAndName
    {
        public bool userSelectedPoint;
        public string name;

        public BoolAndName()
        {
        }

        public BoolAndName(bool userSelectedPoint, string name)
        {
            this.userSelectedPoint = userSelectedPoint;
            this.name = name;
        }
    }

    /// <summary>
    /// The engine's own defaults, when no preset is used, are sides measured and centres not.
    /// </summary>
    public class MeasureOpeningOptions
    {
        public MeasureOpeningOptions()
        {
        }

        public MeasureOpeningOptions(bool measureCenter, bool measureSides, string name)
        {
            MeasureCenter = measureCenter;
            MeasureSides = measureSides;
            Name = name;
        }

        public bool MeasureCenter { get; set; }
        public bool MeasureSides { get; set; }
        public string Name { get; set; }
    }
}
