/*
 * Decides which built-in categories may be dimensioned and how. Four fixed arrays grouped by
 * discipline make up the category set. getDimensionsDataTable turns that set into the id and name
 * rows of the category window. The per-discipline lists can feed DimensionSelectionFilter, so that
 * picking in the model accepts only elements of those categories.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;

namespace GalvoLio.Revit.SmartDimensions
{
    /// <summary>
    /// How the elements of a category are dimensioned: their sides (on element), their centre (centre line), on a
    /// line of their own between them (between elements).
    /// </summary>
    [Flags]
    public enum DimensionCreationMode
    {
        /// <summary>
        /// Bits combine: OnElement | CenterLine is 5. The engine masks a category's mode with a
        /// line's modes by bitwise and.
        /// </summary>
        None = 0,
        OnElement = 1,
        BetweenElements = 2,
        CenterLine = 4,
    }

    public class DimensionCategoriesInfo
    {
        public int CategoryId { get; set; }
        public DimensionCreationMode DimensionMode { get; set; }
    }

    /// <summary>
    /// The categories whose elements can be dimensioned, by discipline.
    /// </summary>
    public class DimensionCategorysList
    {
        private static readonly BuiltInCategory[] architectural =
        {
            BuiltInCategory.OST_Walls, BuiltInCategory.OST_Doors, BuiltInCategory.OST_Windows, BuiltInCategory.OST_Columns,
            BuiltInCategory.OST_Furniture, BuiltInCategory.OST_Casework,
        };

        private static readonly BuiltInCategory[] structural =
        {
            BuiltInCategory.OST_StructuralColumns, BuiltInCategory.OST_StructuralFraming, BuiltInCategory.OST_StructuralFoundation,
        };

        private static readonly BuiltInCategory[] mechanical =
        {
            BuiltInCategory.OST_DuctCurves, BuiltInCategory.OST_PipeCurves, BuiltInCategory.OST_MechanicalEquipment,
            BuiltInCategory.OST_PlumbingFixtures,
        };

        private static readonly BuiltInCategory[] common = { BuiltInCategory.OST_Grids, BuiltInCategory.OST_GenericModel };

        /// <summary>
        /// Ids are the BuiltInCategory values widened to long. The set keeps any category only
        /// once, even if it appears in two arrays.
        /// </summary>
        public HashSet<long> getDimensionCategorysList()
        {
            return new HashSet<long>(architectural.Concat(structural).Concat(mechanical).Concat(common).Select(c => (long)c));
        }

        /// <summary>
        /// A row a category: its id and its name in the document, by name.
        /// </summary>
        public DataTable getDimensionsDataTable(HashSet<long> categoriesId, UIApplication uiApp)
        {
            DataTable table = new DataTable("Categories");
            table.Columns.Add("CategoryID", typeof(int));
            table.Columns.Add("Category Name", typeof(string));
            Categories categories = uiApp.ActiveUIDocument.Document.Settings.Categories;
            // A category for which get_Item returns null is skipped, so the table can have fewer
            // rows than the set. Rows follow the display names, not the order of the arrays.
            foreach (Category category in categoriesId.Select(id => categories.get_Item((BuiltInCategory)id)).Where(c => c != null).OrderBy(c => c.Name))
            {
                // Id.Value is a long; it is cast to int to fit the column, and the value came from
                // an int enum.
                table.Rows.Add((int)category.Id.Value, category.Name);
            }
            return table;
        }

        public List<long> GetArchitecturalcategoriesList() => architectural.Select(c => (long)c).ToList();

        public List<long> GetMechanicalCategoriesList() => mechanical.Select(c => (long)c).ToList();

        public List<long> GetStructuralCategoriesList() => structural.Select(c => (long)c).ToList();

        public List<long> GetCommoncategoriesList() => common.Select(c => (long)c).ToList();
    }

    /// <summary>
    /// Lets only elements of the given categories be picked.
    /// </summary>
    public class DimensionSelectionFilter : ISelectionFilter
    {
        /// <summary>
        /// Empty by default, so a filter whose categories are never set accepts no element.
        /// </summary>
        private List<long> categories = new List<long>();

        public void setFilterCategories(List<long> categoriesList)
        {
            // Keeps the caller's list itself, so later changes to that list change what is
            // accepted.
            categories = categoriesList;
        }

        public bool AllowElement(Element elem)
        {
            // Elements without a category are refused.
            return elem.Category != null && categories.Contains(elem.Category.Id.Value);
        }

        public bool AllowReference(Reference reference, XYZ position)
        {
            // Always false, so this filter accepts whole elements only and never a sub-element
            // reference.
            return false;
        }
    }
}
