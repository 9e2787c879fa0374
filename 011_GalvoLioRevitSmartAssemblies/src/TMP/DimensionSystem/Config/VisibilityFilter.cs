/*
 * Decides whether a cut, a closed face loop or a column element at a given position may be
 * dimensioned. It reduces the position to one of three groups (side, front or back) and asks the
 * wrapped source for that group's flag. When an ElementMeasureInViewPriorities source was supplied
 * it is used; otherwise the VisibilityVM flags answer. The column overload first consults the
 * optional ViewBoxFilter set through SetSectionFilter. Whenever evaluation throws, the public
 * Allow methods return true, so failures lean toward allowing.
 */
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using GalvoLio.Utilities.EnumUtils;
using GalvoLio.WorkshopDrawings.TextNote;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Config
{
    public class VisibilityFilter
    {
        public bool BackVisible { get; set; } = true;
        public bool BottomVisible { get; set; } = true;
        public bool FrontVisible { get; set; } = true;
        public bool LeftVisible { get; set; } = true;
        public bool RightVisible { get; set; } = true;
        public bool TopVisible { get; set; } = true;

        /// <summary>
        /// Defaults to a new instance so the parameterless constructor has a working source. The
        /// priorities constructor sets it to null, which is harmless because Front, Back and Side
        /// check _innerWithPriorities first.
        /// </summary>
        private VisibilityVM Inner { get; set; } = new();

        public VisibilityFilter()
        {
        }

        public VisibilityFilter(VisibilityVM inner)
        {
            Inner = inner;
        }

        ElementMeasureInViewPriorities _innerWithPriorities;
        public VisibilityFilter(ElementMeasureInViewPriorities innerWithPriorities)
        {
            _innerWithPriorities = innerWithPriorities;
            Inner = null;
        }

        ViewBoxFilter _sectionFilter;
        public void SetSectionFilter(ViewBoxFilter sectionFilter)
        {
            _sectionFilter = sectionFilter;
        }

        public bool Allow(Cut c)
        {
            try
            {
                // Openings are judged by their alternative position rather than their ordinary
                // Position.
                if (c.Info.SubTypeOfCut == TypeOfCut.Opening)
                {
                    return AllowInnerOnePosition(c.Info.OpeningAlternativePosition);
                }
                return AllowInnerOnePosition(c.Info.Position);
            }
            catch
            {
                // For example, a cut whose Info is null throws here and is therefore allowed.
                return true;
            }
        }

        public bool Allow(ClosedFaceLoop c)
        {
            try
            {
                if (c.CutInfo.SubTypeOfCut == TypeOfCut.Opening)
                {
                    return AllowInnerOnePosition(c.CutInfo.OpeningAlternativePosition);
                }
                return AllowInnerOnePosition(c.CutInfo.Position);
            }
            catch
            {
                return true;
            }
        }

        /// <summary>
        /// For Column
        /// </summary>
        public bool Allow(PositionType position, Element element)
        {
            try
            {
                // The section filter applies only to this overload. A false result rejects the
                // element before its position is looked at; true falls through to the position
                // check.
                if (_sectionFilter != null)
                {
                    var sectionAllow = _sectionFilter.Allow(element);
                    if (sectionAllow == false)
                        return false;
                }
                return AllowInnerOnePosition(position);
            }
            catch
            {
                return true;
            }
        }

        /// <summary>
        /// The position is a flag set. For example, Top alone counts as a side, but Top|Front does
        /// not and is then handled by the Front branch; Front alone is not a side.
        /// </summary>
        bool IsSide(PositionType position)
        {
            try
            {
                if (position.Has(PositionType.Left) || position.Has(PositionType.Right) || position.Has(PositionType.Top) || position.Has(PositionType.Bottom))
                {
                    if (!position.Has(PositionType.Front) && !position.Has(PositionType.Back))
                    {
                        return true;
                    }
                }
            }
            catch
            {

            }
            return false;
        }

        /// <summary>
        /// Checks run in order: side, then Front, then Back. Left|Back goes to Back(), and
        /// Front|Back goes to Front(). A position carrying none of the six flags falls through to
        /// true.
        /// </summary>
        bool AllowInnerOnePosition(PositionType position)
        {
            try
            {
                if (IsSide(position))
                {
                    return Side();
                }
                else if (position.Has(PositionType.Front))
                {
                    return Front();
                }
                else if (position.Has(PositionType.Back))
                {
                    return Back();
                }
            }
            catch
            {

            }

            return true;
        }

        public bool Front()
        {
            // A non-null _innerWithPriorities takes precedence over the VisibilityVM flag; Back
            // and Side follow the same rule.
            return _innerWithPriorities != null ? _innerWithPriorities.Front() : Inner.Front;
        }

        public bool Back()
        {
            return _innerWithPriorities != null ? _innerWithPriorities.Back() : Inner.Back;
        }

        public bool Side()
        {
            return _innerWithPriorities != null ? _innerWithPriorities.Side() : Inner.Side;
        }
    }
}
