/*
 * Builds the view model for a settings tree window and the tab providers inside it, and keeps each
 * tab's picture in step with the current settings. The window view model takes one shared settings
 * object and subscribes to change events on it and on several of its sub-objects. Any such change
 * walks every tree node and tab and uses reflection to call a public `RefreshTabImages` method on
 * each tab, passing the settings. Each provider starts from a base image name, appends suffix
 * letters chosen from setting values, and assigns the result to `TabInnerImage` or
 * `TabOutterImage`. Exceptions are swallowed at every level, so a failing tab keeps its previous
 * image. Two small WPF partial classes follow, one exposing a change-notifying end type.
 */
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes.Interfaces;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Enumerations;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using GalvoLio.Revit.FramingExtensions4D.FramingJoins;
using GalvoLio.Wpf.Extensions.ObservableCollections;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using System.ComponentModel;
using System.Reflection;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using GalvoLio.Revit.FramingExtensions4D.Forms;
using Prism.Events;

namespace GalvoLio.Revit.FramingExtensions4D.Forms
{
    /// <summary>
    /// Plain holder for a node's display name, image path, preview image path, tag and visibility
    /// flag; the setters only store the value and raise no change notification.
    /// </summary>
    public class TreeNodeInfoVM
    {
        public string PreviewResourceImage
        {
            get { return _previewResourceImage; }
            set { _previewResourceImage = value; }
        }
         

        public bool IsVisible
        {
            get { return _isVisible; }
            set { _isVisible = value; }
        }

        public string DisplayName
        {
            get { return _displayName; }
            set { _displayName = value; }
        }

        public string ResourceImage
        {
            get { return _resourceImage;}
            set { _resourceImage = value;}
        }

        private string _displayName;
        private string _resourceImage;
        private string _previewResourceImage;
        /// <summary>
        /// Visibility starts as true and the constructor leaves it that way.
        /// </summary>
        private bool _isVisible=true;
        /// <summary>
        /// Public field that starts empty; the constructor overwrites it with the tag passed in.
        /// </summary>
        public string TAG = "";

        public TreeNodeInfoVM(string name, string imageResource,string tag,string previewImageResource)
        {
            _displayName = name;
            _resourceImage = imageResource;
            _previewResourceImage = previewImageResource;
            TAG = tag;
        }

    }
    public class SmartAssembliesTreeWindowVM : TreeWindowVM
    {
        /// <summary>
        /// This freshly created instance is replaced by the one passed to the constructor, so only
        /// the injected settings object is ever refreshed from or subscribed to.
        /// </summary>
        private GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig.SmartAssembliesSettingsVM _sas = new GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig.SmartAssembliesSettingsVM();
        /// <summary>
        /// The same settings object is handed to the base class, stored here, and given the
        /// optional event aggregator, which stays null when the caller omits it.
        /// </summary>
        public SmartAssembliesTreeWindowVM(GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig.SmartAssembliesSettingsVM sas,IEventAggregator? eventAggregator=null) : base(sas)
        {
            

            sas._eventAggregator = eventAggregator;
            _sas = sas;
            _sas.PropertyChanged += SettingsChangeed;
            // If `MainElementPriorities` or its `Priorities` collection is missing, the exception
            // is swallowed here and the subscriptions below still run.
            try
            {
                
                _sas.MainElementPriorities.Priorities.ItemPropertyChanged += SettingsChangeed;
            }
            catch { }

            // Attaches the sub-object's own `SettingsChangeed` handler rather than this view
            // model's, so visibility changes do not trigger a tab image refresh here.
            _sas.VisibilityMainElement.PropertyChanged += _sas.VisibilityMainElement.SettingsChangeed;
            _sas.VisibilityMainElement.PropertyChanged += _sas.VisibilityMainElement.SettingsChangeed;
            _sas.MainElementSplitOnEquality.PropertyChanged += SettingsChangeed;
            // Subscribes only the priority items in the list at construction time; items added
            // later raise changes that nobody here handles.
            _sas.DimesnionPrioritys.Priority.ForEach(x => { x.PropertyChanged += SettingsChangeed; });

            _sas.DimesnionPrioritys.NotePositioningSettings.PropertyChanged += SettingsChangeed;



            // Must run after the subscriptions because it fills `TreeNodes` and then triggers the
            // first refresh; a refresh before the nodes exist would find nothing to update.
            TestInit();
        }

        /// <summary>
        /// Creates one instance of each tab provider and groups them into four tree nodes, each
        /// with a title, a tag and a node icon, then computes the initial tab images.
        /// </summary>
        void TestInit()
        {

            CommonDimensioningInViewTabProvider commonDimensions = new CommonDimensioningInViewTabProvider();
            DimensioningRulesTabProvider dimensioningRulesTabProvider = new DimensioningRulesTabProvider();
            NonStandartCutsTabProvider nonStandartCutsTabProvider = new NonStandartCutsTabProvider();
            StandartCutsTabProvider standartCutsTabProvider = new StandartCutsTabProvider();
            OpeningsTabProvider openingsTabProvider = new OpeningsTabProvider();
            MeSlitOnEqualityTabProvider meSlitOnEqualityTabProvider = new MeSlitOnEqualityTabProvider();
            SmartDimensioningTabProvider sSmartDim = new SmartDimensioningTabProvider();

            // First node: the six main-element tabs, whose order in this collection is the order
            // their tabs are enumerated and refreshed.
            var nv   = new TreeViewNodeProvider(
                "Main Element Geometry",
                new ObservableCollectionEx<ITreeViewTabProvider>()
                {
                    commonDimensions,
                    dimensioningRulesTabProvider,
                    nonStandartCutsTabProvider,
                    standartCutsTabProvider,
                    openingsTabProvider,
                    meSlitOnEqualityTabProvider
                },"MainElementGeometry")
            {
                ImageResourceName = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\Tree\\MainGeometry.png"
            };

            var nv2 = new TreeViewNodeProvider("Smart Dimensions",
                new ObservableCollectionEx<ITreeViewTabProvider>()
                {
                    
                    sSmartDim
                },"SmartDimensions") { ImageResourceName = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\Tree\\SmartDimensions.png" };

           
            // Nodes are appended in the order they are built, so `TreeNodes` holds them as
            // geometry, smart dimensions, priority, then note positioning.
            TreeNodes.Add(nv);
            TreeNodes.Add(nv2);

            DimensionPriorityTabProvider priorityTab = new DimensionPriorityTabProvider();

            var nv3   = new TreeViewNodeProvider(
                "Dimensioning Priority & Notes",
                new ObservableCollectionEx<ITreeViewTabProvider>()
                {
                   priorityTab
                }, "DimPriority")
            { ImageResourceName = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\Tree\\DimensioningPriority.png" };

            TreeNodes.Add(nv3);

            NotePositioningTabProvider notePositioningTab = new NotePositioningTabProvider();

            // This node is given the same tag value as the priority node, so a lookup by tag alone
            // cannot tell the two apart.
            var nv4 = new TreeViewNodeProvider(
                "Note Positioning",
                new ObservableCollectionEx<ITreeViewTabProvider>()
                {
                    notePositioningTab
                },"DimPriority") { ImageResourceName = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\Tree\\NotePositioning.png" };

            TreeNodes.Add(nv4);



            // Forces the first image computation; the handler ignores both arguments, so the null
            // sender and null event args are harmless.
            SettingsChangeed(null, null!);
        }

        /// <summary>
        /// Replacing the settings here does not move the event subscriptions, which stay on the
        /// object passed to the constructor. Later refreshes would then read images from the new
        /// object while being triggered by the old one.
        /// </summary>
        public SmartAssembliesSettingsVM SAS
        {
            get { return _sas; }
            set { _sas = value; }
        }

        public Document ProjectDocument { get; set; }

        /// <summary>
        /// Handles every subscribed change. It calls `GetMethod("RefreshTabImages")` on each tab's
        /// runtime type, which finds a public instance method by that name. Tabs without one get
        /// null and are skipped by the `?.`. An overloaded name would throw
        /// `AmbiguousMatchException`, and that is caught per tab. The outer try also covers errors
        /// raised while enumerating the nodes.
        /// </summary>
        public void SettingsChangeed(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            
            try
            {
                foreach (var node in TreeNodes)
                {
                    foreach (var tab in node.TabsProvider)
                    {
                        try
                        {
                            // The argument array holds exactly one element, so a matching method
                            // must take a single parameter that accepts a
                            // `SmartAssembliesSettingsVM`; any other signature makes `Invoke`
                            // throw, and the catch below silences it.
                            tab.GetType().GetMethod("RefreshTabImages")?.Invoke(tab,new object[]{SAS});
                        }
                        catch {}
                    }
                }
                
            }
            catch { }
             
            return;
        }
    }

    /// <summary>
    /// Sets both images in the constructor; later refreshes change only the side image, leaving the
    /// inner image fixed.
    /// </summary>
    public class DimensionPriorityTabProvider : TreeViewTabProviderBase
    {
        public DimensionPriorityTabProvider()
        {
            TAG = "DimensioningPriority";
            DisplayName = "Dimensioning Priority and Notes";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\DimensionPrioritySide.png";
            TabInnerImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\Tabs\\DimensioningPriority.png";

        }

        /// <summary>
        /// Picks the first priority item marked selected and maps its type to a two-letter suffix.
        /// For example, a selected `Intersections` item gives "DimensionPrioritySideTD.png". With
        /// no selection or an unmapped type the name stays "DimensionPrioritySide.png", the same
        /// file the constructor set.
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "DimensionPrioritySide";
                try
                {
                    // `List.Find` returns the first item whose `IsSelected` is true, or null when
                    // none is, which the check below turns into the base image.
                    PriorityItemOnOff<DimensionableItemType> selItem = settings.DimesnionPrioritys.Priority.Find(x => x.IsSelected);
                    if (selItem != null)
                    {
                        switch (selItem.Item)
                        {
                            // Both horizontal element types fall through to the same "HE" suffix,
                            // so they show the same image.
                            case DimensionableItemType.OtherHorisontalElement:
                            case DimensionableItemType.HorisontalElement:
                                postFixSide += "HE";
                                break;
                            case DimensionableItemType.OtherOpenings:
                                postFixSide += "OO";
                                break;
                            case DimensionableItemType.HorizontalHoleyElement:
                                postFixSide += "HH";
                                break;
                            case DimensionableItemType.Intersections:
                                postFixSide += "TD";
                                break;
                            case DimensionableItemType.StandartCut:
                                postFixSide += "SC";
                                break;
                            case DimensionableItemType.NonStandartCut:
                                postFixSide += "NC";
                                break;
                            case DimensionableItemType.Reinforcement_Backing:
                                postFixSide += "RB";
                                break;
                            case DimensionableItemType.WorkingStep:
                                postFixSide += "WS";
                                break;
                            case DimensionableItemType.PositionCode:
                                postFixSide += "PC";
                                break;
                            default: break;
                        }
                    }
                }
                catch { }

                // The side image uses a full pack URI, while the inner images set by the other
                // providers' refreshes use a relative path.
                TabOutterImage = $"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\{postFixSide}.png";
                
            }
            catch { }
        }

        

    }

    /// <summary>
    /// Only the side image is set here; the inner image is first assigned by the initial refresh
    /// the window view model triggers.
    /// </summary>
    public class NotePositioningTabProvider : TreeViewTabProviderBase
    {
        public NotePositioningTabProvider()
        {
            TAG = "NotesPositioning";
            DisplayName = "Note Positioning";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\NotePositioningSide.png";
        }

        /// <summary>
        /// Appends letters in the fixed order T, B, L, R, then C. For example, with underlines on,
        /// top and left enabled and corners joined, the name is "NotePositioningTLC.png". When
        /// `PutNoteUnderlines` is false the four side flags are ignored and only "C" can be added.
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "NotePositioning";

                if (settings.DimesnionPrioritys.NotePositioningSettings.PutNoteUnderlines)
                {
                    if (settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineTop)
                    {
                        postFixSide+="T";
                    }
                    if(settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineBottom)
                    {
                        postFixSide+="B";
                    }
                    if (settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineLeft)
                    {
                        postFixSide += "L";
                    }
                    if (settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineRight)
                    {
                        postFixSide += "R";
                    }
                }

                if (settings.DimesnionPrioritys.NotePositioningSettings.JoinDimensionCorners)
                {
                    postFixSide += "C";
                }

                postFixSide += ".png";

                // Relative path, unlike the pack URIs used in the constructors.
                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
                
            }
            catch { }
        }



    }

    public class OpeningsSettings
    {
        string CurrentNode = "Main";
        string CurrentTab = "InView";
    }

    public class CommonDimensioningInViewTabProvider : TreeViewTabProviderBase
    {

        public CommonDimensioningInViewTabProvider()
        {
            TAG = "CommonDimensioningInView";
            DisplayName = "Common Dimensioning in View";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\CommonDimensioningSide.png";
        }

        /// <summary>
        /// Adds one letter for each true result, always in the order F, S, B. For example, front
        /// and back true with side false give "CommonDimensioningFB.png", and all false give
        /// "CommonDimensioning.png".
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "CommonDimensioning";
                if (settings.MainElementPriorities.Front())
                {
                    postFixSide += "F";
                }
                if (settings.MainElementPriorities.Side())
                {
                    postFixSide += "S";
                }
                if (settings.MainElementPriorities.Back())
                {
                    postFixSide += "B";
                }
                postFixSide += ".png";
                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
            }
            catch { }
        }
    }
   
    public class DimensioningRulesTabProvider : TreeViewTabProviderBase
    {

        public DimensioningRulesTabProvider()
        {
            TAG = "DimensioningRules";
            DisplayName = "Dimensioning Rules";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\DimensioningRulesSide.png";
        }

        /// <summary>
        /// "TL" for `AllFromIntersections` and "NS" for `NotAllFromIntersections`; the two checks
        /// cannot both match, and any other rule value yields "DimensioningRules.png".
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "DimensioningRules";
                if (settings.PositioningRule == DimensionPositioningRules.AllFromIntersections)
                {
                    postFixSide += "TL";
                }
                if (settings.PositioningRule == DimensionPositioningRules.NotAllFromIntersections)
                {
                    postFixSide += "NS";
                }
                postFixSide += ".png";
                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
            }
            catch { }
        
        }
    }
    public class NonStandartCutsTabProvider : TreeViewTabProviderBase
    {

        public NonStandartCutsTabProvider()
        {
            TAG = "NonStandartCuts";
            DisplayName = "NonStandardCuts";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\NonStandartCutsSide.png";
        }

        /// <summary>
        /// Positioning rule suffix first, then "J" when non-standard cuts are joined. For example,
        /// `NotAllFromIntersections` with joining on gives "NonStandartCutsNSJ.png".
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "NonStandartCuts";
                if (settings.PositioningRule == DimensionPositioningRules.AllFromIntersections)
                {
                    postFixSide += "TL";
                }
                else if (settings.PositioningRule == DimensionPositioningRules.NotAllFromIntersections)
                {
                    postFixSide += "NS";
                }

                if (settings.JoinNonStandartCuts)
                {
                    postFixSide += "J";
                }


                postFixSide += ".png";

                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
            }
            catch { }
        }
    }

    public class StandartCutsTabProvider : TreeViewTabProviderBase
    {

        public StandartCutsTabProvider()
        {
            TAG = "StandartCuts";
            DisplayName = "StandardCuts";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\StandartCutsSide.png";
        }

        /// <summary>
        /// `JoinStandartAndNonStandartCuts` takes precedence, so when both join flags are set only
        /// "JALL" is appended. For example, `AllFromIntersections` with both flags on gives
        /// "StandartCutsTLJALL.png".
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "StandartCuts";
                if (settings.PositioningRule == DimensionPositioningRules.AllFromIntersections)
                {
                    postFixSide += "TL";
                }
                else if (settings.PositioningRule == DimensionPositioningRules.NotAllFromIntersections)
                {
                    postFixSide += "NS";
                }

                if (settings.JoinStandartAndNonStandartCuts)
                {
                    postFixSide += "JALL";
                }
                else if (settings.JoinStandartCuts)
                {
                    postFixSide += "J";
                }


                postFixSide += ".png";

                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
            }
            catch { }
        }
    }

    public class OpeningsTabProvider : TreeViewTabProviderBase
    {

        public OpeningsTabProvider()
        {
            TAG = "Openings";
            DisplayName = "Openings";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\OpeningsSide.png";

        }

        /// <summary>
        /// Unlike the other providers, the name always ends in one of two suffixes, "DO" or "DC".
        /// For example, `AllFromIntersections`, joined openings and a threshold of 10 give
        /// "OpeningsTLJDO.png".
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "Openings";
                if (settings.PositioningRule == DimensionPositioningRules.AllFromIntersections)
                {
                    postFixSide += "TL";
                }
                else if (settings.PositioningRule == DimensionPositioningRules.NotAllFromIntersections)
                {
                    postFixSide += "NS";
                }

                if (settings.JoinOpeningsInOneLine)
                {
                    postFixSide += "J";
                }

                // Strictly greater, so a value of exactly 4 selects "DC" and 5 selects "DO".
                if (settings.CutIsOpeningIfBiggerThen > 4)
                    postFixSide += "DO";
                else postFixSide += "DC";


                postFixSide += ".png";

                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
            }
            catch { }
        }
    }

    public class MeSlitOnEqualityTabProvider : TreeViewTabProviderBase
    {

        public MeSlitOnEqualityTabProvider()
        {
            TAG = "MESlitOnEquality";
            DisplayName = "Split Dimensions on Equality";
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\JointDimensionsSide.png";
        }

        /// <summary>
        /// "J" is appended only when splitting on equality is on, giving "JointDimensionsJ.png",
        /// otherwise "JointDimensions.png".
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
            try
            {
                var postFixSide = "JointDimensions";
                if (settings.MainElementSplitOnEquality.SplitDimensionsOnEquality)
                {
                    postFixSide += "J";
                }
                postFixSide += ".png";
                TabInnerImage = $"..\\Resources\\Images\\SM\\Tabs\\{postFixSide}";
            }
            catch { }
        }
    }

    /// <summary>
    /// Both images are fixed in the constructor, and the display name comes from a localization
    /// lookup by key rather than a literal.
    /// </summary>
    public class SmartDimensioningTabProvider : TreeViewTabProviderBase
    {

        public SmartDimensioningTabProvider()
        {
            TAG = "SmartDimensioningTabTemplate";
            DisplayName = Tallenex.Mui.Localization.GetString("globalCaptionSmartDimensions");
            TabOutterImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\TabSide\\SmartDimensionsSide.png";
            TabInnerImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\SM\\Tabs\\SmartDimensionsBottom.png";
        }

        /// <summary>
        /// Empty, so the reflective refresh finds the method, calls it, and leaves the fixed images
        /// unchanged.
        /// </summary>
        public void RefreshTabImages(SmartAssembliesSettingsVM settings)
        {
        }

    }

    public partial class UserControl1 : Window, INotifyPropertyChanged
    {
        /// <summary>
        /// `_0Y2X` is the starting value until a setter call replaces it.
        /// </summary>
        private FrameEndType _endType = FrameEndType._0Y2X;

        /// <summary>
        /// The setter raises `PropertyChanged` on every assignment, even when the value is
        /// unchanged.
        /// </summary>
        public FrameEndType EndType
        {
            get { return _endType; }
            set { _endType = value; RaisePropertyChanged("EndType"); }
        }

        public UserControl1()
        {
            // Loads the content declared in the matching XAML part of this partial class.
            InitializeComponent();
        }

       
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Does nothing when no handler is attached; otherwise it passes this window as the sender
        /// along with the given property name.
        /// </summary>
        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
    }
    public partial class UserControl2 : System.Windows.Controls.UserControl
    {

        public UserControl2()
        {
            // Loads the content declared in the matching XAML part of this partial class.
            InitializeComponent();

        }
    }
}
