using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.IO;
using System.Xml.Serialization;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensionMarks;
using GalvoLio.Utilities.SerializationUtils;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.WorkshopDrawings.TextNote.Settings;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Enumerations;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using GalvoLio.Wpf.Extensions.ObservableCollections;
using Prism.Events;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig
{
    public abstract class SettingsVMBase : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        protected void Set<T>(ref T field, T value, [CallerMemberName] string propertyName = null)
        {
            field = value;
            OnPropertyChanged(propertyName);
        }

        internal void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }

    /// <summary>
    /// The SmartAssemblies dimensioning settings: how the main element is measured in its views, which
    /// cuts and openings are joined, and the priorities and notes of the dimensions.
    /// </summary>
    public class SmartAssembliesSettingsVM : SettingsVMBase
    {
        private DimensionPositioningRules _positioningRule = DimensionPositioningRules.AllFromIntersections;
        private bool _joinNonStandartCuts;
        private bool _joinStandartCuts;
        private bool _joinStandartAndNonStandartCuts;
        private bool _joinOpeningsInOneLine;
        private double _cutIsOpeningIfBiggerThen;
        private VisibilityVM _visibilityMainElement;

        [XmlIgnore]
        public IEventAggregator _eventAggregator;

        public ElementMeasureInViewPriorities MainElementPriorities { get; set; } = new ElementMeasureInViewPriorities();
        public VisibilityVM VisibilityMainElement { get => _visibilityMainElement; set { _visibilityMainElement = value; value.Owner = this; } }
        public SplitOnEqualityVM MainElementSplitOnEquality { get; set; } = new SplitOnEqualityVM();
        public DimensionPrioritysVM DimesnionPrioritys { get; set; } = new DimensionPrioritysVM();

        public DimensionPositioningRules PositioningRule { get => _positioningRule; set => Set(ref _positioningRule, value); }
        public bool JoinNonStandartCuts { get => _joinNonStandartCuts; set => Set(ref _joinNonStandartCuts, value); }
        public bool JoinStandartCuts { get => _joinStandartCuts; set => Set(ref _joinStandartCuts, value); }
        public bool JoinStandartAndNonStandartCuts { get => _joinStandartAndNonStandartCuts; set => Set(ref _joinStandartAndNonStandartCuts, value); }
        public bool JoinOpeningsInOneLine { get => _joinOpeningsInOneLine; set => Set(ref _joinOpeningsInOneLine, value); }

        /// <summary>
        /// A cut larger than this is taken as an opening.
        /// </summary>
        public double CutIsOpeningIfBiggerThen { get => _cutIsOpeningIfBiggerThen; set => Set(ref _cutIsOpeningIfBiggerThen, value); }

        public const string ConfigFileName = "SmartAssembliesSettings.xml";

        public SmartAssembliesSettingsVM()
        {
            VisibilityMainElement = new VisibilityVM();
        }

        /// <summary>
        /// The settings kept in the tool's shop-drawing folder; the defaults when none are kept.
        /// </summary>
        public static SmartAssembliesSettingsVM GetConfig()
        {
            var path = Path.Combine(GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning(), ConfigFileName);
            return Serializer.DeserializeXml(typeof(SmartAssembliesSettingsVM), path, true, false) as SmartAssembliesSettingsVM ?? new SmartAssembliesSettingsVM();
        }

        public void Persist()
        {
            Serializer.SerializeXml(this, Path.Combine(GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning(), ConfigFileName));
        }
    }

    public class SplitOnEqualityVM : SettingsVMBase
    {
        private bool _splitDimensionsOnEquality;

        public bool SplitDimensionsOnEquality { get => _splitDimensionsOnEquality; set => Set(ref _splitDimensionsOnEquality, value); }
    }

    /// <summary>
    /// The order in which the kinds of item are dimensioned, and where the dimensions' notes go.
    /// </summary>
    public class DimensionPrioritysVM
    {
        /// <summary>
        /// Kept as the array below: XmlSerializer would add the kept items to these defaults.
        /// </summary>
        [XmlIgnore]
        public List<PriorityItemOnOff<DimensionableItemType>> Priority { get; set; } = new List<PriorityItemOnOff<DimensionableItemType>>
        {
            new PriorityItemOnOff<DimensionableItemType>(1, DimensionableItemType.HorisontalElement, true),
            new PriorityItemOnOff<DimensionableItemType>(2, DimensionableItemType.OtherHorisontalElement, true),
            new PriorityItemOnOff<DimensionableItemType>(3, DimensionableItemType.OtherOpenings, true),
            new PriorityItemOnOff<DimensionableItemType>(4, DimensionableItemType.HorizontalHoleyElement, true),
            new PriorityItemOnOff<DimensionableItemType>(5, DimensionableItemType.Intersections, true),
            new PriorityItemOnOff<DimensionableItemType>(6, DimensionableItemType.StandartCut, true),
            new PriorityItemOnOff<DimensionableItemType>(7, DimensionableItemType.NonStandartCut, true),
            new PriorityItemOnOff<DimensionableItemType>(8, DimensionableItemType.Reinforcement_Backing, true),
            new PriorityItemOnOff<DimensionableItemType>(9, DimensionableItemType.WorkingStep, true),
            new PriorityItemOnOff<DimensionableItemType>(10, DimensionableItemType.PositionCode, true),
            new PriorityItemOnOff<DimensionableItemType>(11, DimensionableItemType.All, true),
            new PriorityItemOnOff<DimensionableItemType>(12, DimensionableItemType.Opening, true),
            new PriorityItemOnOff<DimensionableItemType>(13, DimensionableItemType.HorizontalElements, true)
        };

        [XmlArray(nameof(Priority))]
        public PriorityItemOnOff<DimensionableItemType>[] PriorityKept { get => Priority.ToArray(); set => Priority = value?.ToList() ?? new List<PriorityItemOnOff<DimensionableItemType>>(); }

        public NotePositioningSettingsVM NotePositioningSettings { get; set; } = new NotePositioningSettingsVM();

        /// <summary>
        /// Notes are made for the dimensions, with the marks chosen, of the text note type saved.
        /// </summary>
        public bool CreateTextNotes { get; set; } = true;
        public DimensionMarksVm MarkComments { get; set; } = new DimensionMarksVm();
        public SavedElementType DimensionTextNoteType { get; set; } = new SavedElementType();
        public TextNotePosition TextNotePositionType { get; set; } = TextNotePosition.BesideDimension;

        /// <summary>
        /// The gap between a dimension's end and its note, in paper feet.
        /// </summary>
        public double Offset { get; set; }
    }

    /// <summary>
    /// An element type kept by its name.
    /// </summary>
    public class SavedElementType
    {
        public string Name { get; set; } = "";

        /// <summary>
        /// The document's type of that name; with firstIfMissing the first of its kind when none has it.
        /// </summary>
        public T GetSavedType<T>(Document doc, bool firstIfMissing) where T : ElementType
        {
            var types = new FilteredElementCollector(doc).OfClass(typeof(T)).Cast<T>().ToList();
            return types.FirstOrDefault(x => x.Name == Name) ?? (firstIfMissing ? types.FirstOrDefault() : null);
        }
    }

    /// <summary>
    /// Which sides of the dimension notes are underlined, and whether the dimensions' corners are joined.
    /// </summary>
    public class NotePositioningSettingsVM : SettingsVMBase
    {
        private bool _putNoteUnderlines;
        private bool _noteUnderlineTop;
        private bool _noteUnderlineBottom;
        private bool _noteUnderlineLeft;
        private bool _noteUnderlineRight;
        private bool _joinDimensionCorners;

        public bool PutNoteUnderlines { get => _putNoteUnderlines; set => Set(ref _putNoteUnderlines, value); }
        public bool NoteUnderlineTop { get => _noteUnderlineTop; set => Set(ref _noteUnderlineTop, value); }
        public bool NoteUnderlineBottom { get => _noteUnderlineBottom; set => Set(ref _noteUnderlineBottom, value); }
        public bool NoteUnderlineLeft { get => _noteUnderlineLeft; set => Set(ref _noteUnderlineLeft, value); }
        public bool NoteUnderlineRight { get => _noteUnderlineRight; set => Set(ref _noteUnderlineRight, value); }
        public bool JoinDimensionCorners { get => _joinDimensionCorners; set => Set(ref _joinDimensionCorners, value); }
        public bool JoinTopRightCorner { get; set; } = true;
        public bool JoinTopLeftCorner { get; set; }
        public bool JoinBottomRightCorner { get; set; } = true;
        public bool JoinBottomLeftCorner { get; set; }
        public TextNotePositionSetings TextNotePositionSetings { get; set; } = new TextNotePositionSetings();
    }

    public class TextNotePositionSetings
    {
        public TextNotePlacementMode TextNotePlacementMode { get; set; } = TextNotePlacementMode.Default;
        public bool DoNotPlaceVerticalTextNotes { get; set; }
        public bool DeleteVerticalIfJoinedByCornerWithHorizontal { get; set; }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority
{
    using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;

    /// <summary>
    /// The views of an element, by which its measuring priorities are listed.
    /// </summary>
    public enum MeasureInViewSide
    {
        Front,
        Side,
        Back
    }

    /// <summary>
    /// In which views the main element is measured, in the order of their priority.
    /// </summary>
    public class ElementMeasureInViewPriorities
    {
        public ObservableCollectionEx<PriorityItemOnOff<MeasureInViewSide>> Priorities { get; set; } = new ObservableCollectionEx<PriorityItemOnOff<MeasureInViewSide>>
        {
            new PriorityItemOnOff<MeasureInViewSide>(1, MeasureInViewSide.Front, true),
            new PriorityItemOnOff<MeasureInViewSide>(2, MeasureInViewSide.Side, true),
            new PriorityItemOnOff<MeasureInViewSide>(3, MeasureInViewSide.Back, true)
        };

        public bool Front()
        {
            return IsOn(MeasureInViewSide.Front);
        }

        public bool Side()
        {
            return IsOn(MeasureInViewSide.Side);
        }

        public bool Back()
        {
            return IsOn(MeasureInViewSide.Back);
        }

        private bool IsOn(MeasureInViewSide side)
        {
            return Priorities.Any(x => x.Item == side && x.IsOn);
        }
    }

    /// <summary>
    /// In which views the main element is shown.
    /// </summary>
    public class VisibilityVM : SettingsVMBase
    {
        private bool _front = true;
        private bool _side = true;
        private bool _back = true;

        public bool Front { get => _front; set => Set(ref _front, value); }
        public bool Side { get => _side; set => Set(ref _side, value); }
        public bool Back { get => _back; set => Set(ref _back, value); }

        /// <summary>
        /// The settings the visibility belongs to.
        /// </summary>
        internal SettingsVMBase Owner;

        /// <summary>
        /// A change of the visibility is a change of the settings it belongs to.
        /// </summary>
        public void SettingsChangeed(object sender, PropertyChangedEventArgs e)
        {
            Owner?.OnPropertyChanged(nameof(SmartAssembliesSettingsVM.VisibilityMainElement));
        }
    }
}
