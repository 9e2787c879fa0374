// Stand-in for the Revit API: views, sheets, title blocks and the viewports that place views on sheets.
//
// In the model file:
//   <element id="10" class="View" name="Level 1" viewType="FloorPlan" scale="100" origin="0,0,0" right="1,0,0" up="0,1,0"
//            crop="-30,-20,30,20" detailLevel="Medium"/>       the crop box is min x, min y, max x, max y along right and up
//   <element id="20" class="ViewSheet" name="Plans" number="A101"/>
//   <element id="21" class="FamilyInstance" type="5" ownerView="20"><point at="0,0,0"/></element>     its title block
//   <element id="22" class="Viewport" ownerView="20" view="10" center="1,0.7,0"/>
// A view's outline is its crop box at its scale: the size of its viewport on the sheet, in feet of paper.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public enum ViewType
    {
        Undefined = 0, FloorPlan = 1, CeilingPlan = 2, Elevation = 3, ThreeD = 4, Schedule = 5, DrawingSheet = 6, Legend = 11,
        EngineeringPlan = 115, AreaPlan = 116, Section = 117, CostReport = 119, LoadsReport = 120, PresureLossReport = 121,
        ColumnSchedule = 122, PanelSchedule = 123
    }

    public enum ViewDetailLevel { Undefined = 0, Coarse = 1, Medium = 2, Fine = 3 }

    public enum ViewDiscipline { Architectural = 1, Structural = 2, Mechanical = 4, Electrical = 8, Plumbing = 16, Coordination = 4095 }

    public enum ViewDuplicateOption { Duplicate = 0, AsDependent = 1, WithDetailing = 2 }

    public partial class Element
    {
        /// <summary>The view that owns the element (a sheet owns its viewports and title block); invalid for model elements.</summary>
        public ElementId OwnerViewId { get; internal set; } = ElementId.InvalidElementId;

        /// <summary>The box around the element's faces and location, in model coordinates.</summary>
        public virtual BoundingBoxXYZ get_BoundingBox(View view)
        {
            // The view argument plays no part here, so the box is always the model box; in Revit a
            // given view yields the element's box as shown in that view, or null where that view
            // does not show it.
            var points = FaceLoops.SelectMany(f => f.SelectMany(loop => loop)).ToList();
            if (Location is LocationPoint lp)
                points.Add(lp.Point);
            if (Location is LocationCurve lc && lc.Curve.IsBound)
                points.AddRange(new[] { lc.Curve.GetEndPoint(0), lc.Curve.GetEndPoint(1) });
            if (points.Count == 0)
                return null;
            return new BoundingBoxXYZ
            {
                Min = new XYZ(points.Min(p => p.X), points.Min(p => p.Y), points.Min(p => p.Z)),
                Max = new XYZ(points.Max(p => p.X), points.Max(p => p.Y), points.Max(p => p.Z))
            };
        }
    }

    public partial class Document
    {
        /// <summary>What goes with a view: the elements it owns, its viewports and schedule instances, its dependent views.</summary>
        private static bool OnView(Element element, ElementId id) =>
            element.OwnerViewId == id
            || (element is Viewport viewport && viewport.ViewId == id)
            || (element is ScheduleSheetInstance instance && instance.ScheduleId == id)
            || (element is View view && view.GetPrimaryViewId() == id);
    }

    public partial class View : Element
    {
        private int _scale = 100;
        private XYZ _cropMin = new XYZ(-50, -50, 0);
        private XYZ _cropMax = new XYZ(50, 50, 0);
        private bool _cropBoxActive = true;
        private bool _cropBoxVisible = true;
        private ViewDetailLevel _detailLevel = ViewDetailLevel.Medium;
        private ElementId _viewTemplateId = ElementId.InvalidElementId;
        private ElementId _primaryViewId = ElementId.InvalidElementId;

        internal View()
        {
            AddComputedParameter(BuiltInParameter.VIEW_TYPE_SCHEDULES, StorageType.String, () => TypeLabel(ViewType));
        }

        public ViewType ViewType { get; internal set; } = ViewType.ThreeD;
        public XYZ Origin { get; internal set; } = XYZ.Zero;
        public XYZ RightDirection { get; internal set; } = XYZ.BasisX;
        public XYZ UpDirection { get; internal set; } = XYZ.BasisY;
        public XYZ ViewDirection => RightDirection.CrossProduct(UpDirection);
        public bool IsTemplate { get; internal set; }

        /// <summary>The view's work plane: a plan has its level's plane, a section or elevation none until one is set.</summary>
        public SketchPlane SketchPlane
        {
            get => Document?.GetElement(_sketchPlaneId) as SketchPlane;
            set { Document.CheckModifiable(); _sketchPlaneId = value?.Id ?? ElementId.InvalidElementId; }
        }

        private ElementId _sketchPlaneId = ElementId.InvalidElementId;
        public ElementId AssociatedAssemblyInstanceId { get; internal set; } = ElementId.InvalidElementId;

        public ViewDiscipline Discipline =>
            (ViewDiscipline)(get_Parameter(BuiltInParameter.VIEW_DISCIPLINE)?.AsInteger() ?? (int)ViewDiscipline.Coordination);

        /// <summary>A view's name is unique among the views of its type.</summary>
        public override string Name
        {
            get => base.Name;
            set
            {
                if (Document != null && !(this is ViewSheet) && Document.Elements.OfType<View>().Any(v => v != this && v.ViewType == ViewType && v.Name == value))
                    throw new Exceptions.ArgumentException("The name '" + value + "' is already in use.");
                base.Name = value;
            }
        }

        public int Scale
        {
            get => _scale;
            set
            {
                Document?.CheckModifiable();
                if (value < 1)
                    throw new Exceptions.ArgumentException("The scale must be positive.");
                _scale = value;
            }
        }

        public BoundingBoxXYZ CropBox
        {
            get
            {
                var transform = Transform.Identity;
                transform.Origin = Origin;
                transform.BasisX = RightDirection;
                transform.BasisY = UpDirection;
                transform.BasisZ = ViewDirection;
                return new BoundingBoxXYZ { Min = _cropMin, Max = _cropMax, Transform = transform };
            }
            set
            {
                Document?.CheckModifiable();
                _cropMin = value.Min;
                _cropMax = value.Max;
            }
        }

        public bool CropBoxActive
        {
            get => _cropBoxActive;
            set { Document?.CheckModifiable(); _cropBoxActive = value; }
        }

        public bool CropBoxVisible
        {
            get => _cropBoxVisible;
            set { Document?.CheckModifiable(); _cropBoxVisible = value; }
        }

        /// <summary>The crop box on paper, from the view's origin.</summary>
        public BoundingBoxUV Outline => new BoundingBoxUV(_cropMin.X / _scale, _cropMin.Y / _scale, _cropMax.X / _scale, _cropMax.Y / _scale);

        public ViewDetailLevel DetailLevel
        {
            get => _detailLevel;
            set { Document?.CheckModifiable(); _detailLevel = value; }
        }

        public ElementId ViewTemplateId
        {
            get => _viewTemplateId;
            set
            {
                Document?.CheckModifiable();
                // Only IsTemplate is checked here; Revit also throws when the template is not one
                // that can be applied to this view.
                if (value != ElementId.InvalidElementId && !(Document?.GetElement(value) is View template && template.IsTemplate))
                    throw new Exceptions.ArgumentException("The element is not a view template.");
                _viewTemplateId = value;
            }
        }

        public ElementId GetPrimaryViewId() => _primaryViewId;

        public ICollection<ElementId> GetDependentViewIds() =>
            Document.Elements.OfType<View>().Where(v => v._primaryViewId == Id).Select(v => v.Id).ToList();

        public bool CanViewBeDuplicated(ViewDuplicateOption option)
        {
            if (IsTemplate || ViewType == ViewType.DrawingSheet)
                return false;
            if (option == ViewDuplicateOption.AsDependent)
                return _primaryViewId == ElementId.InvalidElementId && IsPlanSectionOrElevation(ViewType);
            return true;
        }

        /// <summary>A copy of the view under a new name; a dependent copy shows the same model, one with detailing copies what the view owns.</summary>
        public ElementId Duplicate(ViewDuplicateOption option)
        {
            Document.CheckModifiable();
            if (!CanViewBeDuplicated(option))
                throw new Exceptions.InvalidOperationException("The view cannot be duplicated with option " + option + ".");
            var copy = (View)Activator.CreateInstance(GetType(), true);
            copy.CopyFrom(this);
            copy._primaryViewId = option == ViewDuplicateOption.AsDependent ? Id : ElementId.InvalidElementId;
            var suffix = option == ViewDuplicateOption.AsDependent ? " - Dependent " : " Copy ";
            var number = 1;
            while (Document.Elements.OfType<View>().Any(v => v.ViewType == ViewType && v.Name == base.Name + suffix + number))
                number++;
            copy.SetName(base.Name + suffix + number);
            Document.AddElement(copy);
            if (option == ViewDuplicateOption.WithDetailing)
                foreach (var owned in Document.Elements.Where(e => e.OwnerViewId == Id).ToList())
                {
                    var ownedCopy = (Element)Activator.CreateInstance(owned.GetType(), true);
                    ownedCopy.CopyFrom(owned);
                    ownedCopy.Location = owned.Location is LocationPoint lp ? new LocationPoint(lp.Point) { Rotation = lp.Rotation }
                        : owned.Location is LocationCurve lc ? new LocationCurve(lc.Curve) : null;
                    ownedCopy.OwnerViewId = copy.Id;
                    Document.AddElement(ownedCopy);
                }
            return copy.Id;
        }

        internal void SetName(string name) => base.Name = name;

        internal static bool IsPlanSectionOrElevation(ViewType viewType) =>
            viewType == ViewType.FloorPlan || viewType == ViewType.CeilingPlan || viewType == ViewType.AreaPlan
            || viewType == ViewType.EngineeringPlan || viewType == ViewType.Section || viewType == ViewType.Elevation;

        /// <summary>"FloorPlan" as "Floor Plan", "ThreeD" as "3D View".</summary>
        private static string TypeLabel(ViewType viewType)
        {
            if (viewType == ViewType.ThreeD)
                return "3D View";
            var name = viewType.ToString();
            return string.Concat(name.Select((c, i) => i > 0 && char.IsUpper(c) ? " " + c : c.ToString()));
        }

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Views;

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            var view = (View)source;
            ViewType = view.ViewType;
            Origin = view.Origin;
            RightDirection = view.RightDirection;
            UpDirection = view.UpDirection;
            AssociatedAssemblyInstanceId = view.AssociatedAssemblyInstanceId;
            _scale = view._scale;
            _cropMin = view._cropMin;
            _cropMax = view._cropMax;
            _cropBoxActive = view._cropBoxActive;
            _cropBoxVisible = view._cropBoxVisible;
            _detailLevel = view._detailLevel;
            _viewTemplateId = view._viewTemplateId;
        }

        internal override void ReadXml(XElement xml)
        {
            ViewType = (ViewType)Enum.Parse(typeof(ViewType), (string)xml.Attribute("viewType") ?? ViewType.ToString());
            _scale = (int?)xml.Attribute("scale") ?? _scale;
            Origin = xml.Attribute("origin") != null ? XYZ.Parse((string)xml.Attribute("origin")) : Origin;
            RightDirection = xml.Attribute("right") != null ? XYZ.Parse((string)xml.Attribute("right")) : RightDirection;
            UpDirection = xml.Attribute("up") != null ? XYZ.Parse((string)xml.Attribute("up")) : UpDirection;
            _sketchPlaneId = new ElementId(int.Parse((string)xml.Attribute("sketchPlane") ?? "-1"));
            if (xml.Attribute("crop") != null)
            {
                var crop = ((string)xml.Attribute("crop")).Split(',').Select(t => double.Parse(t, CultureInfo.InvariantCulture)).ToArray();
                _cropMin = new XYZ(crop[0], crop[1], 0);
                _cropMax = new XYZ(crop[2], crop[3], 0);
            }
            _cropBoxActive = (bool?)xml.Attribute("cropActive") ?? _cropBoxActive;
            _cropBoxVisible = (bool?)xml.Attribute("cropVisible") ?? _cropBoxVisible;
            _detailLevel = (ViewDetailLevel)Enum.Parse(typeof(ViewDetailLevel), (string)xml.Attribute("detailLevel") ?? _detailLevel.ToString());
            IsTemplate = (bool?)xml.Attribute("isTemplate") ?? false;
            _viewTemplateId = new ElementId((long?)xml.Attribute("template") ?? -1);
            _primaryViewId = new ElementId((long?)xml.Attribute("primary") ?? -1);
            AssociatedAssemblyInstanceId = new ElementId((long?)xml.Attribute("assembly") ?? -1);
            if (xml.Attribute("hidden") != null)
                _hidden.UnionWith(((string)xml.Attribute("hidden")).Split(',').Select(t => new ElementId(long.Parse(t, CultureInfo.InvariantCulture))));
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("viewType", ViewType);
            xml.SetAttributeValue("scale", _scale);
            xml.SetAttributeValue("origin", Origin.ToText());
            xml.SetAttributeValue("right", RightDirection.ToText());
            xml.SetAttributeValue("up", UpDirection.ToText());
            if (_sketchPlaneId != ElementId.InvalidElementId)
                xml.SetAttributeValue("sketchPlane", _sketchPlaneId.Value);
            xml.SetAttributeValue("crop", string.Join(",", new[] { _cropMin.X, _cropMin.Y, _cropMax.X, _cropMax.Y }.Select(d => d.ToString("R", CultureInfo.InvariantCulture))));
            xml.SetAttributeValue("cropActive", _cropBoxActive);
            xml.SetAttributeValue("cropVisible", _cropBoxVisible);
            xml.SetAttributeValue("detailLevel", _detailLevel);
            if (IsTemplate)
                xml.SetAttributeValue("isTemplate", true);
            if (_viewTemplateId != ElementId.InvalidElementId)
                xml.SetAttributeValue("template", _viewTemplateId.Value);
            if (_primaryViewId != ElementId.InvalidElementId)
                xml.SetAttributeValue("primary", _primaryViewId.Value);
            if (AssociatedAssemblyInstanceId != ElementId.InvalidElementId)
                xml.SetAttributeValue("assembly", AssociatedAssemblyInstanceId.Value);
            if (_hidden.Count > 0)
                xml.SetAttributeValue("hidden", string.Join(",", _hidden.Select(id => id.Value)));
        }
    }

    public partial class View3D : View
    {
        public bool IsPerspective { get; internal set; }

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            IsPerspective = ((View3D)source).IsPerspective;
        }

        internal override void ReadXml(XElement xml)
        {
            base.ReadXml(xml);
            ViewType = ViewType.ThreeD;
            IsPerspective = (bool?)xml.Attribute("perspective") ?? false;
        }

        internal override void WriteXml(XElement xml)
        {
            base.WriteXml(xml);
            if (IsPerspective)
                xml.SetAttributeValue("perspective", true);
        }
    }

    /// <summary>A section, elevation or detail view: the views Revit makes of an assembly.</summary>
    public partial class ViewSection : View
    {
        internal ViewSection()
        {
            ViewType = ViewType.Section;
        }

        /// <summary>
        /// A section of a type of the Section family, looking along the box's Z axis through its origin, cropped to
        /// the box, named "Section N".
        /// </summary>
        public static ViewSection CreateSection(Document document, ElementId viewFamilyTypeId, BoundingBoxXYZ sectionBox)
        {
            document.CheckModifiable();
            if (!(document.GetElement(viewFamilyTypeId) is ViewFamilyType type) || type.ViewFamily != ViewFamily.Section)
                throw new Exceptions.ArgumentException("The view family type is not a section type.");
            var view = document.AddElement(new ViewSection
            {
                Origin = sectionBox.Transform.Origin,
                RightDirection = sectionBox.Transform.BasisX,
                UpDirection = sectionBox.Transform.BasisY
            });
            view.SetTypeId(viewFamilyTypeId);
            view.CropBox = sectionBox;
            var number = 1;
            while (document.Elements.OfType<View>().Any(v => v.ViewType == ViewType.Section && v.Name == "Section " + number))
                number++;
            view.Name = "Section " + number;
            return view;
        }
    }

    public enum ViewFamily { Section }

    /// <summary>A type views are made of (the model file's types are of the Section family).</summary>
    public partial class ViewFamilyType : ElementType
    {
        /// <summary>
        /// Every type gives Section here, and the enum holds no other member; in Revit this
        /// property gives the type's own view family, such as floor plan, elevation or 3D view.
        /// </summary>
        public ViewFamily ViewFamily => ViewFamily.Section;
    }

    public enum TemporaryViewMode { TemporaryHideIsolate = 1 }

    public partial class View
    {
        private List<ElementId> _isolated;
        internal readonly HashSet<ElementId> _hidden = new HashSet<ElementId>();

        /// <summary>Shows only these elements (and what the view owns) until the temporary mode is ended; Revit keeps no such mode in the model.</summary>
        public void IsolateElementsTemporary(ICollection<ElementId> elementIds) => _isolated = elementIds.ToList();

        /// <summary>
        /// The mode argument is ignored, so this is true whenever an isolation is set; in Revit the
        /// answer is for the given mode only.
        /// </summary>
        public bool IsInTemporaryViewMode(TemporaryViewMode mode) => _isolated != null;

        /// <summary>
        /// The mode is ignored here too, so any call ends the isolation; in Revit only the given
        /// mode is ended.
        /// </summary>
        public void DisableTemporaryViewMode(TemporaryViewMode mode) => _isolated = null;

        public void HideElements(ICollection<ElementId> elementIds)
        {
            Document.CheckModifiable();
            _hidden.UnionWith(elementIds);
        }

        public void UnhideElements(ICollection<ElementId> elementIds)
        {
            Document.CheckModifiable();
            _hidden.ExceptWith(elementIds);
        }

        public bool IsElementHidden(ElementId elementId) => _hidden.Contains(elementId);

        /// <summary>
        /// What the view shows: a view of an assembly its members, any other view the model elements; not what is
        /// hidden in it or left out by an isolation, nor what another view owns.
        /// </summary>
        internal bool Shows(Element element) =>
            (element.OwnerViewId == ElementId.InvalidElementId
                ? AssociatedAssemblyInstanceId == ElementId.InvalidElementId || element.AssemblyInstanceId == AssociatedAssemblyInstanceId
                : element.OwnerViewId == Id)
            && !_hidden.Contains(element.Id) && (_isolated == null || _isolated.Contains(element.Id) || element.OwnerViewId == Id);
    }

    public partial class ViewSchedule : View
    {
        internal ViewSchedule()
        {
            ViewType = ViewType.Schedule;
        }

        /// <summary>The stand-in's schedules have no table of their own to refresh.</summary>
        public void RefreshData() { }
    }

    public partial class ViewSheet : View
    {
        private string _sheetNumber = "";

        internal ViewSheet()
        {
            ViewType = ViewType.DrawingSheet;
            AddComputedParameter(BuiltInParameter.SHEET_NAME, StorageType.String, () => Name, value => Name = (string)value);
            AddComputedParameter(BuiltInParameter.SHEET_NUMBER, StorageType.String, () => SheetNumber, value => SheetNumber = (string)value);
        }

        /// <summary>A sheet's number is unique among the sheets.</summary>
        public string SheetNumber
        {
            get => _sheetNumber;
            set
            {
                Document?.CheckModifiable();
                if (Document != null && Document.Elements.OfType<ViewSheet>().Any(s => s != this && s._sheetNumber == value))
                    throw new Exceptions.ArgumentException("Sheet number '" + value + "' is already in use.");
                _sheetNumber = value;
            }
        }

        /// <summary>A new sheet with the next free number and, for a valid type, its title block.</summary>
        public static ViewSheet Create(Document document, ElementId titleBlockTypeId)
        {
            document.CheckModifiable();
            var sheet = new ViewSheet();
            sheet.SetName("Unnamed");
            var numbers = new HashSet<string>(document.Elements.OfType<ViewSheet>().Select(s => s._sheetNumber));
            var number = numbers.Count + 1;
            while (numbers.Contains(number.ToString(CultureInfo.InvariantCulture)))
                number++;
            sheet._sheetNumber = number.ToString(CultureInfo.InvariantCulture);
            // The project parameters of the sheets are on the new sheet too, without values.
            var other = document.Elements.OfType<ViewSheet>().FirstOrDefault();
            if (other != null)
                foreach (var p in other._parameters.Where(p => p._get == null && p.BuiltInParameter == BuiltInParameter.INVALID))
                    sheet.AddParameter(p.Definition.Name, p.StorageType, null).Definition.DataType = p.Definition.DataType;
            document.AddElement(sheet);
            if (titleBlockTypeId != ElementId.InvalidElementId)
            {
                var titleBlock = new FamilyInstance { Location = new LocationPoint(XYZ.Zero), OwnerViewId = sheet.Id };
                titleBlock.SetTypeId(titleBlockTypeId);
                document.AddElement(titleBlock);
            }
            return sheet;
        }

        public ISet<ElementId> GetAllPlacedViews() =>
            new HashSet<ElementId>(Document.Elements.OfType<Viewport>().Where(v => v.SheetId == Id).Select(v => v.ViewId));

        public ICollection<ElementId> GetAllViewports() =>
            Document.Elements.OfType<Viewport>().Where(v => v.SheetId == Id).Select(v => v.Id).ToList();

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Sheets;

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            _sheetNumber = ((ViewSheet)source)._sheetNumber;
        }

        internal override void ReadXml(XElement xml)
        {
            base.ReadXml(xml);
            ViewType = ViewType.DrawingSheet;
            _sheetNumber = (string)xml.Attribute("number") ?? "";
        }

        internal override void WriteXml(XElement xml)
        {
            base.WriteXml(xml);
            xml.SetAttributeValue("number", _sheetNumber);
        }
    }

    /// <summary>A view placed on a sheet: its box is the view's outline around the box centre.</summary>
    public partial class Viewport : Element
    {
        private XYZ _boxCenter = XYZ.Zero;

        internal Viewport()
        {
            AddComputedParameter(BuiltInParameter.VIEWPORT_VIEW_NAME, StorageType.String, () => (Document?.GetElement(ViewId) as View)?.Name);
            AddComputedParameter(BuiltInParameter.VIEWPORT_SHEET_NAME, StorageType.String, () => (Document?.GetElement(SheetId) as ViewSheet)?.Name);
            AddComputedParameter(BuiltInParameter.VIEWPORT_SHEET_NUMBER, StorageType.String, () => (Document?.GetElement(SheetId) as ViewSheet)?.SheetNumber);
        }

        public ElementId SheetId => OwnerViewId;
        public ElementId ViewId { get; private set; } = ElementId.InvalidElementId;

        /// <summary>A view goes on a sheet once (a legend on any number of sheets); templates, sheets and schedules don't.</summary>
        public static bool CanAddViewToSheet(Document document, ElementId viewSheetId, ElementId viewId)
        {
            if (!(document.GetElement(viewSheetId) is ViewSheet) || !(document.GetElement(viewId) is View view))
                return false;
            if (view.IsTemplate || view is ViewSheet || view is ViewSchedule)
                return false;
            return view.ViewType == ViewType.Legend
                ? !document.Elements.OfType<Viewport>().Any(v => v.ViewId == viewId && v.SheetId == viewSheetId)
                : !document.Elements.OfType<Viewport>().Any(v => v.ViewId == viewId);
        }

        public static Viewport Create(Document document, ElementId viewSheetId, ElementId viewId, XYZ point)
        {
            document.CheckModifiable();
            if (!CanAddViewToSheet(document, viewSheetId, viewId))
                throw new Exceptions.ArgumentException("The view can't be added to the sheet.");
            var viewport = new Viewport { OwnerViewId = viewSheetId, ViewId = viewId, _boxCenter = point };
            return document.AddElement(viewport);
        }

        public XYZ GetBoxCenter() => _boxCenter;

        public void SetBoxCenter(XYZ point)
        {
            Document.CheckModifiable();
            _boxCenter = point;
        }

        public Outline GetBoxOutline()
        {
            var outline = ((View)Document.GetElement(ViewId)).Outline;
            var half = new XYZ((outline.Max.U - outline.Min.U) / 2, (outline.Max.V - outline.Min.V) / 2, 0);
            return new Outline(_boxCenter - half, _boxCenter + half);
        }

        public override BoundingBoxXYZ get_BoundingBox(View view)
        {
            var outline = GetBoxOutline();
            return new BoundingBoxXYZ { Min = outline.MinimumPoint, Max = outline.MaximumPoint };
        }

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Viewports;

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            ViewId = ((Viewport)source).ViewId;
            _boxCenter = ((Viewport)source)._boxCenter;
        }

        internal override void ReadXml(XElement xml)
        {
            ViewId = new ElementId((long)xml.Attribute("view"));
            _boxCenter = XYZ.Parse((string)xml.Attribute("center"));
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("view", ViewId.Value);
            xml.SetAttributeValue("center", _boxCenter.ToText());
        }
    }

    /// <summary>A schedule placed on a sheet, at its point.</summary>
    public partial class ScheduleSheetInstance : Element
    {
        public ElementId ScheduleId { get; private set; } = ElementId.InvalidElementId;
        public XYZ Point { get; private set; } = XYZ.Zero;

        public static ScheduleSheetInstance Create(Document document, ElementId viewSheetId, ElementId scheduleId, XYZ origin)
        {
            document.CheckModifiable();
            if (!(document.GetElement(viewSheetId) is ViewSheet) || !(document.GetElement(scheduleId) is ViewSchedule))
                throw new Exceptions.ArgumentException("The schedule can't be added to the sheet.");
            return document.AddElement(new ScheduleSheetInstance { OwnerViewId = viewSheetId, ScheduleId = scheduleId, Point = origin });
        }

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_ScheduleGraphics;

        internal override void ReadXml(XElement xml)
        {
            ScheduleId = new ElementId((long)xml.Attribute("schedule"));
            Point = XYZ.Parse((string)xml.Attribute("at"));
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("schedule", ScheduleId.Value);
            xml.SetAttributeValue("at", Point.ToText());
        }
    }

    public static partial class ElementTransformUtils
    {
        /// <summary>Moves the element: a viewport's box on its sheet, else its location.</summary>
        public static void MoveElement(Document document, ElementId elementId, XYZ translation)
        {
            document.CheckModifiable();
            var element = document.GetElement(elementId);
            if (element is Viewport viewport)
                viewport.SetBoxCenter(viewport.GetBoxCenter() + translation);
            else if (element is View view)
                view.Origin += translation;
            else
                element.Location.Move(translation);
        }

        /// <summary>Turns the element about the axis by the angle (radians): a section view turns its direction and crop with it.</summary>
        public static void RotateElement(Document document, ElementId elementId, Line axis, double angle)
        {
            document.CheckModifiable();
            var element = document.GetElement(elementId);
            var turn = Transform.CreateRotationAtPoint(axis.Direction, angle, axis.Origin);
            if (element is View view)
            {
                view.Origin = turn.OfPoint(view.Origin);
                view.RightDirection = turn.OfVector(view.RightDirection);
                view.UpDirection = turn.OfVector(view.UpDirection);
            }
            else if (element.Location is LocationPoint point)
            {
                point.Point = turn.OfPoint(point.Point);
                point.Rotation += angle;
            }
            else if (element.Location is LocationCurve curve)
                curve.Curve = curve.Curve.CreateTransformed(turn);
        }
    }
}
