using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.Rotate;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop
{
    /// <summary>
    /// What configures the tagging of a view: the settings of the view of that view's type.
    /// </summary>
    public interface IViewConfig
    {
        AssemblyViewConfigItem GetIViewParameters(View view);
    }

    /// <summary>
    /// The views of an assembly a configuration makes, and how the assembly, its views and its sheet are set up.
    /// </summary>
    [Serializable]
    public class AssemblyViewConfig : IViewConfig
    {
        public List<AssemblyViewConfigItem> AssemblyViewConfigItems { get; set; } = new List<AssemblyViewConfigItem>();

        public IncludeInAssembly.IncludeInAssemblyType IncludeInAssembly { get; set; } = ViewManagement.IncludeInAssembly.IncludeInAssemblyType.MainAndHosted;
        public bool IncludeOpeningsToAssembly { get; set; } = true;
        public bool LeaveAssemblyOriginAsItIs { get; set; }
        public bool ReverseFrontBackViews { get; set; }
        public bool FlipFrontView { get; set; }
        public bool ShrinkViewers { get; set; } = true;
        public bool MoveSectionsBetweenAssemblieAndFirstDiemnsionInFrontView { get; set; }
        public bool PlaceSpotDimensionsInFrontView { get; set; }
        public bool PersistConfigurationAssemblyWasCreatedWith { get; set; }
        public bool InsertGravityPoint { get; set; }
        public bool CreateDetailViewsLaterWithOtherCommand { get; set; }
        public bool TagWithLeaders { get; set; }
        public bool AvoidTagOverlap { get; set; } = true;

        /// <summary>
        /// The title block of the assembly's sheet (the family type's name); no sheet is made without one.
        /// </summary>
        public string SheetTitleBlockName { get; set; } = "";

        /// <summary>
        /// The legend views placed on the sheet, by name.
        /// </summary>
        public List<string> LegendViewNames { get; set; } = new List<string>();

        /// <summary>
        /// Paper space between the views on the sheet, in feet.
        /// </summary>
        public double SheetViewSpacing { get; set; } = 0.05;

        public AssemblyViewConfigItem GetViewParameters(View view)
        {
            var viewType = AssemblyViewConfigItem.GetViewType(view);
            return AssemblyViewConfigItems.FirstOrDefault(x => x.ViewType == viewType && viewType != RevitAssemblyViewType.None);
        }

        public AssemblyViewConfigItem GetIViewParameters(View view)
        {
            return GetViewParameters(view);
        }

        public bool GetReverseFrontBackViews(Element mainElement)
        {
            return ReverseFrontBackViews;
        }

        /// <summary>
        /// The legend views of the document that the sheet takes.
        /// </summary>
        public List<View> GetLegendViewsTemplates(Document doc)
        {
            return new FilteredElementCollector(doc).OfClass(typeof(View)).Cast<View>()
                .Where(x => x.ViewType == ViewType.Legend && LegendViewNames.Contains(x.Name)).ToList();
        }

        /// <summary>
        /// Finds the view templates the items name in the document.
        /// </summary>
        public void SetAllViewTemplates(Document doc)
        {
            var templates = new FilteredElementCollector(doc).OfClass(typeof(View)).Cast<View>().Where(x => x.IsTemplate).ToList();
            foreach (var item in AssemblyViewConfigItems)
            {
                item.ViewTemplateId = templates.FirstOrDefault(x => x.Name == item.ViewTemplateName)?.Id ?? ElementId.InvalidElementId;
            }
        }
    }

    /// <summary>
    /// One view of the assembly: its type, name, scale and template, whether it is made and updated, and how it is
    /// dimensioned and tagged.
    /// </summary>
    [Serializable]
    public class AssemblyViewConfigItem : ViewConfigItem
    {
        public RevitAssemblyViewType ViewType { get; set; }
        public string ViewName { get; set; } = "";
        public bool CreateView { get; set; } = true;
        public bool CreateFreeView { get; set; }
        public bool UpdateView { get; set; } = true;
        public int Scale { get; set; } = 20;
        public string ViewTemplateName { get; set; } = "";
        public ViewSectionRotation Rotation { get; set; }
        public TagTemplate TagTemplate { get; set; } = new TagTemplate();
        public TaggingTemplateUnitDependent TaggingTemplateUnitDependent { get; set; } = new TaggingTemplateUnitDependent();
        public SmartDimensionsConfiguration SmartDimensionsConfiguration { get; set; } = new SmartDimensionsConfiguration();

        [XmlIgnore]
        public ElementId ViewTemplateId { get; set; } = ElementId.InvalidElementId;

        public bool IsCreateViewOrCreateFreeView()
        {
            return CreateView || CreateFreeView;
        }

        /// <summary>
        /// How a view keeps the type of assembly view it was made as: SmartAssemblies hands on its
        /// AssemblyViewTypeInfo when it starts.
        /// </summary>
        public static Func<View, RevitAssemblyViewType> ViewTypeReader;
        public static Action<View, RevitAssemblyViewType> ViewTypeWriter;

        /// <summary>
        /// The type of assembly view the view was made as; None for any other view.
        /// </summary>
        public static RevitAssemblyViewType GetViewType(View view)
        {
            return ViewTypeReader?.Invoke(view) ?? RevitAssemblyViewType.None;
        }

        public static void SetViewType(View view, RevitAssemblyViewType viewType)
        {
            ViewTypeWriter?.Invoke(view, viewType);
        }
    }

    [Serializable]
    public class TagTemplate
    {
        public bool CreateTag { get; set; }
    }

    /// <summary>
    /// The smart-tag template the view's elements are tagged with.
    /// </summary>
    [Serializable]
    public class TaggingTemplateUnitDependent
    {
        public TaggingGUID TaggingGUID { get; set; } = new TaggingGUID();
    }

    [Serializable]
    public class TaggingGUID
    {
        public string GUID { get; set; } = "";
    }

    /// <summary>
    /// The dimensioning configuration the view is dimensioned by ("-1" or none: the view gets no dimensions).
    /// </summary>
    [Serializable]
    public class SmartDimensionsConfiguration
    {
        public SmartDimensionsConfigurationReference Configuration { get; set; } = new SmartDimensionsConfigurationReference();
    }

    [Serializable]
    public class SmartDimensionsConfigurationReference
    {
        public string GUID { get; set; } = "-1";
    }
}
