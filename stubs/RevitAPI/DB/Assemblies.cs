// Stand-in for the Revit API: assemblies. An element names its assembly in the model file:
//   <element id="69" class="AssemblyType" name="A1" category="OST_Walls"/>
//   <element id="70" class="AssemblyInstance" type="69" origin="0,0,0" basisX="1,0,0" basisY="0,1,0" basisZ="0,0,1"/>
//   <element id="50" class="FamilyInstance" ... assemblyInstance="70"/>
// (an instance without a type keeps its own name). The assembly's views name it in their assembly attribute.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    /// <summary>The type of assemblies of the same members: its name is the assemblies' name.</summary>
    public partial class AssemblyType : ElementType
    {
    }

    public partial class AssemblyInstance : Element
    {
        private Transform _transform = Transform.Identity;

        static AssemblyInstance()
        {
            // An assembly goes with its members and its views (deleting it deletes them, as in Revit).
            Document.Dependents.Add((element, id) =>
                element.AssemblyInstanceId == id || element is View view && view.AssociatedAssemblyInstanceId == id);
        }

        internal AssemblyInstance()
        {
            AddComputedParameter(BuiltInParameter.ASSEMBLY_NAME, StorageType.String, () => AssemblyTypeName);
        }

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Assemblies;

        public ElementId NamingCategoryId => (Document?.GetElement(GetTypeId()) as AssemblyType)?.Category?.Id ?? ElementId.InvalidElementId;

        public ICollection<ElementId> GetMemberIds() =>
            Document.Elements.Where(e => e.AssemblyInstanceId == Id).Select(e => e.Id).ToList();

        public override string Name
        {
            get => AssemblyTypeName;
            set => AssemblyTypeName = value;
        }

        /// <summary>The name of the assembly's type, unique among the assembly types.</summary>
        public string AssemblyTypeName
        {
            get => (Document?.GetElement(GetTypeId()) as AssemblyType)?.Name ?? base.Name;
            set
            {
                if (!NamingUtils.IsValidName(value))
                    throw new Exceptions.ArgumentException("The name '" + value + "' contains prohibited characters.");
                var type = Document?.GetElement(GetTypeId()) as AssemblyType;
                if (type == null)
                {
                    base.Name = value;
                    return;
                }
                if (Document.Elements.OfType<AssemblyType>().Any(t => t.Id != type.Id && t.Name == value))
                    throw new Exceptions.ArgumentException("The name '" + value + "' is already in use.");
                type.Name = value;
            }
        }

        /// <summary>The assembly's own axes (its origin and orientation), which its views are made along.</summary>
        public Transform GetTransform() => _transform * Transform.Identity;

        public void SetTransform(Transform transform)
        {
            Document.CheckModifiable();
            _transform = transform * Transform.Identity;
            Location = new LocationPoint(transform.Origin);
        }

        /// <summary>True when the naming category is the category of one of the members.</summary>
        public static bool IsValidNamingCategory(Document document, ElementId namingCategoryId, ICollection<ElementId> assemblyMemberIds) =>
            assemblyMemberIds.Select(document.GetElement).Any(e => e?.Category != null && e.Category.Id == namingCategoryId);

        /// <summary>
        /// An assembly of the members, of a new type named after the naming category; its origin is the middle of the
        /// members' box and its axes are the model's.
        /// </summary>
        public static AssemblyInstance Create(Document document, ICollection<ElementId> assemblyMemberIds, ElementId namingCategoryId)
        {
            var members = assemblyMemberIds.Select(document.GetElement).ToList();
            if (members.Count == 0 || members.Any(m => m == null || m.AssemblyInstanceId != ElementId.InvalidElementId))
                throw new Exceptions.ArgumentException("The elements can't be put into an assembly.");
            if (!IsValidNamingCategory(document, namingCategoryId, assemblyMemberIds))
                throw new Exceptions.ArgumentException("The naming category is not the category of a member.");
            var type = document.AddElement(new AssemblyType { CategoryValue = (BuiltInCategory)namingCategoryId.Value });
            var number = 1;
            var categoryName = Category.NameOf(type.CategoryValue);
            while (document.Elements.OfType<AssemblyType>().Any(t => t.Name == categoryName + " " + number.ToString("000")))
                number++;
            type.Name = categoryName + " " + number.ToString("000");
            var instance = document.AddElement(new AssemblyInstance());
            instance.SetTypeId(type.Id);
            foreach (var member in members)
                member.AssemblyInstanceId = instance.Id;
            var boxes = members.Select(m => m.get_BoundingBox(null)).Where(b => b != null).ToList();
            var origin = boxes.Count == 0 ? XYZ.Zero
                : (new XYZ(boxes.Min(b => b.Min.X), boxes.Min(b => b.Min.Y), boxes.Min(b => b.Min.Z)) + new XYZ(boxes.Max(b => b.Max.X), boxes.Max(b => b.Max.Y), boxes.Max(b => b.Max.Z))) / 2;
            instance.SetTransform(Transform.CreateTranslation(origin));
            return instance;
        }

        /// <summary>True when another assembly type of the naming category exists that the assembly could take.</summary>
        public bool CanHaveTypeAssigned() =>
            Document.Elements.OfType<AssemblyType>().Any(t => t.Id != GetTypeId() && t.Category?.Id == NamingCategoryId);

        public void AddMemberIds(ICollection<ElementId> memberIds)
        {
            Document.CheckModifiable();
            foreach (var element in memberIds.Select(Document.GetElement))
            {
                if (element == null || element.AssemblyInstanceId != ElementId.InvalidElementId && element.AssemblyInstanceId != Id)
                    throw new Exceptions.ArgumentException("An element can't be added to the assembly.");
                element.AssemblyInstanceId = Id;
            }
        }

        public void RemoveMemberIds(ICollection<ElementId> memberIds)
        {
            Document.CheckModifiable();
            if (GetMemberIds().All(memberIds.Contains))
                throw new Exceptions.ArgumentException("An assembly keeps at least one member.");
            foreach (var element in memberIds.Select(Document.GetElement).Where(e => e != null && e.AssemblyInstanceId == Id))
                element.AssemblyInstanceId = ElementId.InvalidElementId;
        }

        /// <summary>Frees the members and deletes the assembly with its views, and its type when no other assembly has it.</summary>
        public ICollection<ElementId> Disassemble()
        {
            Document.CheckModifiable();
            var members = GetMemberIds();
            foreach (var id in members)
                Document.GetElement(id).AssemblyInstanceId = ElementId.InvalidElementId;
            var typeId = GetTypeId();
            var document = Document;
            document.Delete(Id);
            if (!document.Elements.Any(e => e.GetTypeId() == typeId))
                document.Delete(typeId);
            return members;
        }

        internal override void ReadXml(XElement xml)
        {
            if (xml.Attribute("origin") == null)
                return;
            _transform = Transform.CreateTranslation(XYZ.Parse((string)xml.Attribute("origin")));
            _transform.BasisX = XYZ.Parse((string)xml.Attribute("basisX") ?? "1,0,0");
            _transform.BasisY = XYZ.Parse((string)xml.Attribute("basisY") ?? "0,1,0");
            _transform.BasisZ = XYZ.Parse((string)xml.Attribute("basisZ") ?? "0,0,1");
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("origin", _transform.Origin.ToText());
            xml.SetAttributeValue("basisX", _transform.BasisX.ToText());
            xml.SetAttributeValue("basisY", _transform.BasisY.ToText());
            xml.SetAttributeValue("basisZ", _transform.BasisZ.ToText());
        }
    }

    public enum AssemblyDetailViewOrientation
    {
        ElevationTop = 0, ElevationBottom = 1, ElevationLeft = 2, ElevationRight = 3, ElevationFront = 4, ElevationBack = 5,
        DetailSectionA = 6, DetailSectionB = 7, HorizontalDetail = 8
    }

    /// <summary>
    /// The views of an assembly. A section looks at the assembly along its axes: the front elevation from -Y with X to
    /// the right and Z up (section A too, cut through the middle), the left from -X, the right and section B from +X, the
    /// top from +Z; its crop box holds the members with a margin of a foot.
    /// </summary>
    public static class AssemblyViewUtils
    {
        public static ViewSection CreateDetailSection(Document document, ElementId assemblyInstanceId, AssemblyDetailViewOrientation orientation)
        {
            var assembly = (AssemblyInstance)document.GetElement(assemblyInstanceId);
            var t = assembly.GetTransform();
            XYZ right, up;
            switch (orientation)
            {
                case AssemblyDetailViewOrientation.ElevationTop:
                case AssemblyDetailViewOrientation.HorizontalDetail:
                    right = t.BasisX; up = t.BasisY; break;
                case AssemblyDetailViewOrientation.ElevationBottom:
                    right = t.BasisX; up = -t.BasisY; break;
                case AssemblyDetailViewOrientation.ElevationLeft:
                    right = -t.BasisY; up = t.BasisZ; break;
                case AssemblyDetailViewOrientation.ElevationRight:
                case AssemblyDetailViewOrientation.DetailSectionB:
                    right = t.BasisY; up = t.BasisZ; break;
                case AssemblyDetailViewOrientation.ElevationBack:
                    right = -t.BasisX; up = t.BasisZ; break;
                default:
                    right = t.BasisX; up = t.BasisZ; break;
            }
            var view = new ViewSection
            {
                ViewType = orientation.ToString().StartsWith("Elevation") ? ViewType.Elevation : ViewType.Section,
                Origin = t.Origin,
                RightDirection = right,
                UpDirection = up,
                AssociatedAssemblyInstanceId = assemblyInstanceId
            };
            view.SetName(UniqueName(document, view.ViewType, assembly.AssemblyTypeName + " " + orientation));
            var points = assembly.GetMemberIds().Select(document.GetElement).Select(m => m.get_BoundingBox(null)).Where(b => b != null)
                .SelectMany(b => new[] { b.Min, b.Max, new XYZ(b.Min.X, b.Max.Y, b.Min.Z), new XYZ(b.Max.X, b.Min.Y, b.Max.Z) })
                .Select(p => new XYZ((p - t.Origin).DotProduct(right), (p - t.Origin).DotProduct(up), 0)).ToList();
            if (points.Count > 0)
                view.CropBox = new BoundingBoxXYZ
                {
                    Min = new XYZ(points.Min(p => p.X) - 1, points.Min(p => p.Y) - 1, 0),
                    Max = new XYZ(points.Max(p => p.X) + 1, points.Max(p => p.Y) + 1, 0)
                };
            return document.AddElement(view);
        }

        public static View3D Create3DOrthographic(Document document, ElementId assemblyInstanceId)
        {
            var assembly = (AssemblyInstance)document.GetElement(assemblyInstanceId);
            var view = new View3D { ViewType = ViewType.ThreeD, AssociatedAssemblyInstanceId = assemblyInstanceId };
            view.SetName(UniqueName(document, ViewType.ThreeD, assembly.AssemblyTypeName + " 3D"));
            return document.AddElement(view);
        }

        /// <summary>A schedule of the assembly's members.</summary>
        public static ViewSchedule CreatePartList(Document document, ElementId assemblyInstanceId) =>
            CreateSchedule(document, assemblyInstanceId, " Parts");

        /// <summary>A schedule of the materials of the assembly's members.</summary>
        public static ViewSchedule CreateMaterialTakeoff(Document document, ElementId assemblyInstanceId) =>
            CreateSchedule(document, assemblyInstanceId, " Material Takeoff");

        public static ViewSheet CreateSheet(Document document, ElementId assemblyInstanceId, ElementId titleBlockId)
        {
            var sheet = ViewSheet.Create(document, titleBlockId);
            sheet.SetName(((AssemblyInstance)document.GetElement(assemblyInstanceId)).AssemblyTypeName);
            sheet.AssociatedAssemblyInstanceId = assemblyInstanceId;
            return sheet;
        }

        private static ViewSchedule CreateSchedule(Document document, ElementId assemblyInstanceId, string suffix)
        {
            var assembly = (AssemblyInstance)document.GetElement(assemblyInstanceId);
            var schedule = new ViewSchedule { AssociatedAssemblyInstanceId = assemblyInstanceId };
            schedule.SetName(UniqueName(document, ViewType.Schedule, assembly.AssemblyTypeName + suffix));
            return document.AddElement(schedule);
        }

        private static string UniqueName(Document document, ViewType viewType, string name)
        {
            var result = name;
            for (var number = 1; document.Elements.OfType<View>().Any(v => v.ViewType == viewType && v.Name == result); number++)
                result = name + " " + number;
            return result;
        }
    }

    public partial class Element
    {
        public ElementId AssemblyInstanceId { get; internal set; } = ElementId.InvalidElementId;
    }

    /// <summary>Revit's rule for the names of elements: not empty, and none of the characters \ : { } [ ] | ; &lt; &gt; ? ` ~.</summary>
    public static class NamingUtils
    {
        public static bool IsValidName(string name) => !string.IsNullOrEmpty(name) && name.IndexOfAny("\\:{}[]|;<>?`~".ToCharArray()) < 0;
    }
}
