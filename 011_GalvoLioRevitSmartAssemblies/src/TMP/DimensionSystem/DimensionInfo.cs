/*
 * Holds one Revit dimension together with what it measures: elements, parsed cuts, openings and
 * holes, or older cut objects. It also builds the text comment that goes with the dimension. Each
 * constructor chains to the three-argument one, which sets the dimension, its type and its
 * position, and then fills one collection; the other collections keep their empty defaults.
 * GetDimensionComment walks the marks selected in a view model. For each mark it appends the
 * prefix, then a value, then the suffix. The value is a count, the priority item's name, or a
 * computed suffix. Any exception stops the walk and returns the text built so far.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Utilities.Extensions;
using WD = GalvoLio.WorkshopDrawings;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using PriorityItemOnOff = GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority.PriorityItemOnOff<GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.DimensionableItemType>;
using DimensionMarksVm = GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensionMarks.DimensionMarksVm;
using DimensionMarkMajorItem = GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensionMarks.DimensionMarkMajorItem;
using RebarPredimensionInfo_RP = GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.RebarPredimensionInfo;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem
{
    public class DimensionInfo
    {
        public Dimension Dimension { get; set; }
        public DimensioningType DimensionType { get; set; }
        /// <summary>
        /// Is the Dimension Drawn from the current Assemble Command
        /// </summary>
        public bool IsSmartDimensionsDimension { get; set; } = false;
        /// <summary>
        /// Used for add dimension comment
        /// </summary>
        public List<Element> ElementsInCut { get; set; } = new List<Element>() { };

        public List<Cut> Cuts { get; set; } = new List<Cut>() { };

        public List<ClosedFaceLoop> OpeningsAndHoles { get; set; } = new List<ClosedFaceLoop>() { };


        public List<CutObject> CutsOld { get; set; } = new List<CutObject>() { };
        /// <summary>
        /// Only its Count is read, as the last fallback for a Quantity mark.
        /// </summary>
        public List<object> CutedSolids = new List<object>() { };

        /// <summary>
        /// These rule identifiers default to -1, 1 and empty. The category and group ids are handed
        /// to Suffix.GetValueFromElements when a suffix is built.
        /// </summary>
        public long SmartDimensionsRuleCategoryId = -1;
        public int SmartDimensionsRuleGroupId = 1;
        public string SmartDimensionsRuleUid = string.Empty;

        public IndependentTag SmartDimensionsTag { get; set; }
        /// <summary>
        /// Set by every constructor through the base constructor. It is not read in this class.
        /// </summary>
        public WD.TextNote.PositionType Position;
        public DimensionInfo(Dimension dim, DimensioningType dimType, WD.TextNote.PositionType pos)
        {
            Position = pos;
            Dimension = dim;
            DimensionType = dimType;
        }
        /// <summary>
        /// The list is stored first and then replaced by a distinct copy, compared with Element's
        /// default equality. If the list is null, Distinct throws and the catch leaves
        /// ElementsInCut null. A later GetDimensionComment call then throws on Count, which its own
        /// catch turns into partial text.
        /// </summary>
        public DimensionInfo(Dimension dim, DimensioningType dimType, List<Element> elementsInDimension, WD.TextNote.PositionType pos) : this(dim, dimType, pos)
        {
            ElementsInCut = elementsInDimension;
            try
            {
                ElementsInCut = ElementsInCut.Distinct().ToList();
            }
            catch
            {
            }
        }
        public DimensionInfo(Dimension dim, DimensioningType dimType, List<RebarPredimensionInfo_RP> rebarsInDimension, WD.TextNote.PositionType pos) : this(dim, dimType, pos)
        {
            try
            {
                if (rebarsInDimension is not null)
                {
                    // Keeps only the entries whose RebarOrRebarInSystem is set. A null list skips
                    // this, so ElementsInCut stays the default empty list.
                    ElementsInCut = rebarsInDimension.Where((RebarPredimensionInfo_RP x)=> x.RebarOrRebarInSystem is not null).Select(y => y.RebarOrRebarInSystem).ToList();
                }
                if (ElementsInCut is null)
                {
                    ElementsInCut = new List<Element>() { };
                }
            }
            catch
            {
            }
        }
        public DimensionInfo(Dimension dim, DimensioningType dimType, List<CutObject> cuts, WD.TextNote.PositionType pos) : this(dim, dimType, pos)
        {
            CutsOld = cuts;
        }

        public DimensionInfo(Dimension dim, DimensioningType dimType, List<ClosedFaceLoop> openingsAndHoles, WD.TextNote.PositionType pos) : this(dim, dimType, pos)
        {
            OpeningsAndHoles = openingsAndHoles;
        }

        public DimensionInfo(Dimension dim, DimensioningType dimType, List<Cut> cuts, WD.TextNote.PositionType pos) : this(dim, dimType, pos)
        {
            // The list is handed to ElementCutsParser.DistinctCuts together with the dimension's
            // document before it is stored. The document is null when dim is null.
            ElementCutsParser.DistinctCuts(cuts, dim?.Document);
            Cuts = cuts;
        }
        /// <summary>
        /// Example: a single Quantity mark with prefix "(" and suffix ")", with Quantity enabled,
        /// over three rebars whose structural quantities are 4, 4 and 2, gives "(10)". If Quantity
        /// is disabled on the priority item, the same mark contributes nothing.
        /// </summary>
        public string GetDimensionComment(PriorityItemOnOff priorityItem, DimensionMarksVm dimensionMarksVM, View view)
        {
            string result = "";
            try
            {
                foreach (DimensionMarkMajorItem d in dimensionMarksVM.SelectedItems)
                {
                    // A disabled quantity skips the whole mark, so its prefix and suffix are not
                    // written either.
                    if (d.Parameter == WD.Features.TextNoteFormula.DimensionMarkMajorItemType.Quantity && !priorityItem.Quantity)
                    {
                        continue;
                    }
                    result += d.Prefix;
                    switch (d.Parameter)
                    {
                        case WD.Features.TextNoteFormula.DimensionMarkMajorItemType.Quantity:
                        {
                                // Only the first non-empty source is counted, in this order:
                                // elements, cuts, openings and holes, cut solids. If all are
                                // empty, the mark writes only its prefix and suffix.
                                if (ElementsInCut.Count > 0)
                                {
                                    try
                                    {
                                        // The category of the first element decides for the whole
                                        // list. If it is rebar, the structural element quantities
                                        // of all non-null elements are summed; otherwise the
                                        // non-null elements are counted. A null first element
                                        // throws here and falls through to the count below.
                                        if (ElementsInCut[0].Category.Id.IntOrLong() == (long)BuiltInCategory.OST_Rebar)
                                        {
                                            result += ElementsInCut
                                        .Where(x => x != null)
                                        .Sum((y) => y.GetParameterValueAsInteger(BuiltInParameter.STRUCTURAL_ELEMENT_QUANTITY)).ToString();
                                        }
                                        else
                                        {
                                            result += ElementsInCut
                                            .Where(x => x != null)
                                            .Count().ToString();
                                        }
                                    }
                                    catch
                                    {
                                        result += ElementsInCut
                                        .Where(x => x != null)
                                        .Count().ToString();
                                    }
                                }
                                else if (Cuts.Count > 0)
                                {
                                    result += Cuts
                                    .Where(x => x != null)
                                    .Count().ToString();
                                }
                                else if (OpeningsAndHoles.Count > 0)
                                {
                                    result += OpeningsAndHoles
                                    .Where(x => x != null)
                                    .Count().ToString();
                                }
                                else if (CutedSolids.Count > 0)
                                {
                                    result += CutedSolids.Count.ToString();
                                }
                            break;
                        }

                        case WD.Features.TextNoteFormula.DimensionMarkMajorItemType.DimensionType:
                        {
                            result += priorityItem.DimensionName;
                            break;
                        }

                        case WD.Features.TextNoteFormula.DimensionMarkMajorItemType.Suffix:
                        {
                                // Width by height text is used only for a single opening or hole
                                // dimensioned with a single host-side reference, and only when the
                                // suffix's custom parameter equals -888. Otherwise that case
                                // appends nothing.
                                if (DimensionableItemTypeUtils.IsOpeningOrClosedLoopHole(priorityItem.Item)
                                    && priorityItem.CreateDimensionWithSingleHostSideReference
                                    && OpeningsAndHoles != null
                                    && OpeningsAndHoles.Count == 1)
                                {
                                    if ((int)priorityItem.Suffix.CustomBuiltinParameter == -888)
                                    {
                                        result += GetOpeningWidthHeightDimensionComment(OpeningsAndHoles[0], view);
                                    }
                                }
                                else
                                {
                                    // In every other case, the suffix text comes from the priority
                                    // item's suffix, evaluated over ElementsInCut with the rule
                                    // category and group ids.
                                    result += priorityItem.Suffix.GetValueFromElements(ElementsInCut, SmartDimensionsRuleCategoryId, SmartDimensionsRuleGroupId);
                                }
                                break;
                        }
                    }
                    result += d.Suffix;
                }
            }
            catch
            {
            }
            return result;
        }
        /// <summary>
        /// Measures the loop's faces along the view's right direction for width and its up
        /// direction for height. Both values are converted from Revit internal length with
        /// rounding, using the view's document. The result is formatted as "width x height"; any
        /// failure returns an empty string.
        /// </summary>
        string GetOpeningWidthHeightDimensionComment(ClosedFaceLoop openingsAndHole, View view)
        {
            string result = "";
            try
            {
                var faces = openingsAndHole.Faces;
                double width = ElementCuts.GetWidthHeightOfOpeningOrHoleOrCut(view.RightDirection, faces);
                double height = ElementCuts.GetWidthHeightOfOpeningOrHoleOrCut(view.UpDirection, faces);
                width = UnitUtilities.MyUnit.CovertFromApiWithRoundingLengthOnly(width, view.Document);
                height = UnitUtilities.MyUnit.CovertFromApiWithRoundingLengthOnly(height, view.Document);
                result = width.ToString() + " x " + height.ToString();
            }
            catch
            {
            }

            return result;
        }
    }
}
