/*
 * Groups the dimensioning configuration: cut sorting for general and for left-right dimensions,
 * top/bottom and left/right position configs, two position-priority lists, item priorities and
 * smart-assemblies settings. Construction sorts both priority lists by their priority number.
 * GetConfig builds a fresh instance, swaps in the settings object returned by
 * SmartAssembliesSettingsVM.GetConfig, and forces both separate join flags on when the combined
 * join flag is set. Persist writes the whole object as XML under a fixed file name and ignores any
 * failure. PriorityPositions supplies the two default orderings: one led by Top and Bottom, the
 * other by Right and Left.
 */
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.WorkshopDrawings.TextNote.TextNoteFormula.TextNoteFormultmp;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Config
{
    public class MainConfig
    {
        #region AXML file
        /// <summary>
        /// The file name handed to the application-data XML serializer in Persist; it is static, so
        /// every instance saves under the same name.
        /// </summary>
        private static string ConfigFileName = "Config.xml";

        public MainConfig()
        {
            // Field initialisers run before this body, so both PriorityPositions objects already
            // hold their six default entries when they are sorted here.
            SortByPriority();
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// LINQ orderby is a stable sort, so entries with equal Priority keep their original
        /// relative order. Each list is replaced by a new sorted list, so code holding the previous
        /// list reference does not see the new order.
        /// </summary>
        void SortByPriority()
        {
            PriorityPosittions.Priority = (from x in
                                               PriorityPosittions.Priority
                                           orderby x.Priority ascending
                                           select x).ToList();

            PriorityPosittionsLeftRight.Priority = (from x in
                                                        PriorityPosittionsLeftRight.Priority
                                                    orderby x.Priority ascending
                                                    select x).ToList();
        }

        protected void OnPropertyChanged(string name)
        {
            // Copying the delegate to a local first means a handler removed between the null check
            // and the call cannot cause a null invocation.
            var handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(name));
            }
        }

        public void Persist()
        {
            try
            {
                // Serializes every public property of this object, so any property added to the
                // class also becomes part of the saved file.
                GalvoLio.Utilities.AppDomainUtils.ApplicationData.SerializeXml(this, ConfigFileName);
            }
            catch
            {

            }
        }
        #endregion


        #region Properies n fileds
        #region fileds
        /// <summary>
        /// The flag differs between the two sorters: false for general dimensions and true for the
        /// left-right ones.
        /// </summary>
        private CutSorterConfig _cutSortConfig = new CutSorterConfig(false);
        private CutSorterConfig _cutSortConfigLeftRight = new CutSorterConfig(true);
        /// <summary>
        /// The default position is Bottom for the top/bottom config and Right for the left/right
        /// config, each with its own boolean argument.
        /// </summary>
        private TopOrBottomLeftOrRightConfig _topOrBottomConf = new TopOrBottomLeftOrRightConfig(GalvoLio.WorkshopDrawings.TextNote.PositionType.Bottom, true);
        private TopOrBottomLeftOrRightConfig _leftOrRightConf = new TopOrBottomLeftOrRightConfig(GalvoLio.WorkshopDrawings.TextNote.PositionType.Right, false);
        /// <summary>
        /// The parameterless constructor gives the Top-first ordering; passing true gives the
        /// Right-first ordering used for left-right dimensions.
        /// </summary>
        private PriorityPositions _priorityPosittions = new PriorityPositions();
        private PriorityPositions _priorityPosittionsLeftRight = new PriorityPositions(true);
        private DimensionableItemPrioritys _dimensionableItems = new DimensionableItemPrioritys();
        private SmartAssembliesSettingsVM _settings = new SmartAssembliesSettingsVM();
        #endregion

        /// <summary>
        /// Apply for dimensioning all dimensionable obijects except left- right side
        /// </summary>
        public CutSorterConfig CutSortConfig { get => _cutSortConfig; set => _cutSortConfig = value; }
        /// <summary>
        /// Apply for dimensioning only left-right side, 
        /// distances between cut on left and right of elements
        /// </summary>
        public CutSorterConfig CutSortConfigLeftRight { get => _cutSortConfigLeftRight; set => _cutSortConfigLeftRight = value; }
        /// <summary>
        ///Conf for dimeansioning views - note: depracted all sides and front,back dimensions removed
        /// </summary>
        public TopOrBottomLeftOrRightConfig TopOrBottomConf { get => _topOrBottomConf; set => _topOrBottomConf = value; }

        /// <summary>
        /// Position config used alongside TopOrBottomConf for the left and right sides.
        /// </summary>
        public TopOrBottomLeftOrRightConfig LeftOrRightConf { get => _leftOrRightConf; set => _leftOrRightConf = value; }

        /// <summary>
        /// Ordered list of positions, each with a number and an on flag, for general dimensioning;
        /// it is sorted ascending by number in the constructor.
        /// </summary>
        public PriorityPositions PriorityPosittions
        { get => _priorityPosittions; set => _priorityPosittions = value; }

        public PriorityPositions PriorityPosittionsLeftRight
        {
            get => _priorityPosittionsLeftRight; set => _priorityPosittionsLeftRight = value;
        }

        public DimensionableItemPrioritys DimensionableItems { get => _dimensionableItems; set => _dimensionableItems = value; }
        public SmartAssembliesSettingsVM Settings { get => _settings; set => _settings = value; }


        /// <summary>
        /// Example: when the returned settings have JoinStandartAndNonStandartCuts true,
        /// JoinNonStandartCuts and JoinStandartCuts both end up true. When it is false, both flags
        /// keep whatever values the returned settings held. The returned settings object itself is
        /// modified.
        /// </summary>
        public static MainConfig GetConfig()
        {
            var ret = new MainConfig();
            ret.Settings = SmartAssembliesSettingsVM.GetConfig();

            if (ret.Settings.JoinStandartAndNonStandartCuts)
            {
                ret.Settings.JoinNonStandartCuts = true;
                ret.Settings.JoinStandartCuts = true;
            }
            return ret;
        }

        #endregion

    }

    /// <summary>
    /// Holds a list of positions, each with a numeric priority and an on/off flag.
    /// </summary>
    public class PriorityPositions
    {
        List<PriorityItemOnOff<GalvoLio.WorkshopDrawings.TextNote.PositionType>> priority;
        public List<PriorityItemOnOff<GalvoLio.WorkshopDrawings.TextNote.PositionType>> Priority { get => priority; set => priority = value; }


        /// <summary>
        /// The flag selects which default ordering fills the list. Either way, all six positions
        /// are present and switched on.
        /// </summary>
        public PriorityPositions(bool forLeftRightDiemnsions = false)
        {
            if(!forLeftRightDiemnsions)
            {
                InitDefautPriority();
            }
            else
            {
                InitLeftRightPriority();
            }
        }

        void InitDefautPriority()
        {
            bool isOn = true;
            // Assigning a new list discards any entries held before.
            Priority = new();
            // Default order is Top 1, Bottom 2, Right 3, Left 4, Front 5 and Back 6.
            Priority.Add(new PriorityItemOnOff<PositionType>(1, PositionType.Top, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(2, PositionType.Bottom, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(3, PositionType.Right, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(4, PositionType.Left, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(5, PositionType.Front, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(6, PositionType.Back, isOn));
        }

        void InitLeftRightPriority()
        {
            bool isOn = true;
            Priority = new();
            // Left-right order puts Right 1 and Left 2 ahead of Top, Bottom, Front and Back.
            Priority.Add(new PriorityItemOnOff<PositionType>(1, PositionType.Right, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(2, PositionType.Left, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(3, PositionType.Top, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(4, PositionType.Bottom, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(5, PositionType.Front, isOn));
            Priority.Add(new PriorityItemOnOff<PositionType>(6, PositionType.Back, isOn));
        }
    }
}
