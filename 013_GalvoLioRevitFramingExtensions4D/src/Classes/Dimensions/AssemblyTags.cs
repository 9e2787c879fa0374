/*
 * Places element tags in a view and records them on the view as named groups, so that a group can
 * later be deleted and made again. CreateTags puts each tag head at its element's box, optionally
 * offset above or below, and moves it upward past earlier heads listed in the shared occupied
 * list. ViewTagGroupsPersister loads a map from group Guid to tag ids from the view's extensible
 * storage, changes it in memory, and writes it back only on Persist or Delete. SmartTagsCreator
 * runs these steps for each view whose configuration names a tagging template. Because tags and
 * storage are written to the model, the calls need an open transaction.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Factories.Helpers;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Dimensions
{
    public static class AssemblyDimensionManager
    {
        /// <summary>
        /// The size of a tag's head on paper, in feet.
        /// </summary>
        public const double TagSize = 8 / 304.8;

        /// <summary>
        /// Tags each element in the view at the middle of its box (with placeAbove over it, with placeBelow under it);
        /// with avoidOverlap a tag whose head would cover another is moved up until it does not. The tags join the group.
        /// </summary>
        public static List<IndependentTag> CreateTags(Document doc, View view, TagMode tagMode, bool addLeader, TagOrientation orientation, List<Element> elements, bool tagNestedElements,
            Func<Element, XYZ> headPosition, ref List<Outline> occupied, WorkShop.SmartTags.ViewTagGroupsPersister groups, bool placeAbove, bool placeBelow, bool avoidOverlap)
        {
            var tags = new List<IndependentTag>();
            // With tagNestedElements, each family instance is followed by its sub-components;
            // other elements contribute only themselves.
            var toTag = tagNestedElements ? elements.SelectMany(x => new[] { x }.Concat((x as FamilyInstance)?.GetSubComponentIds().Select(doc.GetElement) ?? Enumerable.Empty<Element>())).ToList() : elements;
            // Converts the paper size into model feet: at view scale 20 this is 8/304.8*20 ≈ 0.525
            // ft.
            double size = TagSize * view.Scale;
            foreach (var element in toTag)
            {
                var box = element.get_BoundingBox(view);
                // An element with no box in this view gets no tag.
                if (box == null)
                    continue;
                XYZ head = headPosition?.Invoke(element) ?? (box.Min + box.Max) / 2;
                // Abs is taken because the box diagonal can point against the view's up direction,
                // which makes the dot product negative. For example, a box 2 ft tall at scale 20
                // moves the head by 1 + 0.525 ft. When both flags are set, placeAbove wins.
                double up = (box.Max - box.Min).DotProduct(view.UpDirection);
                if (placeAbove)
                    head += view.UpDirection * (Math.Abs(up) / 2 + size);
                else if (placeBelow)
                    head -= view.UpDirection * (Math.Abs(up) / 2 + size);
                // The head's footprint is a square one tag size wide, centred on the head.
                XYZ half = (view.RightDirection + view.UpDirection) * (size / 2);
                // Each step moves the head up by one tag size and checks it again against every
                // occupied outline, with zero tolerance.
                if (avoidOverlap)
                    while (occupied.Any(x => x.Intersects(new Outline(head - half, head + half), 0)))
                        head += view.UpDirection * size;
                var tag = IndependentTag.Create(doc, view.Id, new Reference(element), addLeader, tagMode, orientation, head);
                // The footprint is recorded even when avoidOverlap is off, so later tags,
                // including those from later calls that share the list, still steer around it.
                occupied.Add(new Outline(head - half, head + half));
                tags.Add(tag);
            }
            // With groups null, nothing is recorded. Otherwise the tags join the shared group, and
            // the whole map is rewritten on the view.
            groups?.Add(WorkShop.SmartTags.ViewTagGroupsPersister.ElementTagsGroup, tags.Select(x => x.Id));
            groups?.Persist();
            return tags;
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.SmartTags
{
    /// <summary>
    /// The groups of tags the tools made in a view, kept on the view, so that a group can be made again.
    /// </summary>
    public class ViewTagGroupsPersister
    {
        public static readonly Guid ElementTagsGroup = new Guid("5B0E6C1F-8A2D-4F37-9E14-6C7D8E9FA012");
        private static readonly Guid SchemaGuid = new Guid("C7A9E3B5-2D41-4B6F-8A0C-9E1F2A3B4C58");
        private const string FieldName = "Groups";

        private readonly View _view;
        /// <summary>
        /// This in-memory copy is the only state; the view's storage changes only when Persist
        /// runs.
        /// </summary>
        private readonly Dictionary<Guid, List<ElementId>> _groups = new Dictionary<Guid, List<ElementId>>();

        public ViewTagGroupsPersister(View view)
        {
            _view = view;
            // The constructor may create the schema, and it reads the stored map as Guid keys with
            // comma-separated long ids. An empty value gives an empty list.
            var entity = view.GetEntity(GetSchema());
            if (entity.IsValid())
                foreach (var pair in entity.Get<IDictionary<string, string>>(FieldName))
                    _groups[Guid.Parse(pair.Key)] = pair.Value.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
                        .Select(x => new ElementId(long.Parse(x, CultureInfo.InvariantCulture))).ToList();
        }

        public void Add(Guid group, IEnumerable<ElementId> tags)
        {
            // Ids are appended without removing duplicates, and nothing is stored until Persist.
            if (!_groups.TryGetValue(group, out var list))
                _groups[group] = list = new List<ElementId>();
            list.AddRange(tags);
        }

        /// <summary>
        /// Deletes the group's tags from the model and forgets the group.
        /// </summary>
        public void Delete(Guid group)
        {
            if (!_groups.TryGetValue(group, out var list))
                return;
            // Ids whose elements are already gone are left out, so only live tags are passed to
            // Delete.
            var existing = list.Where(x => _view.Document.GetElement(x) != null).ToList();
            if (existing.Count > 0)
                _view.Document.Delete(existing);
            _groups.Remove(group);
            Persist();
        }

        /// <summary>
        /// Replaces the view's entity with the whole map. For example, a group holding ids 101 and
        /// 205 is stored as "101,205".
        /// </summary>
        public void Persist()
        {
            var entity = new Entity(GetSchema());
            entity.Set<IDictionary<string, string>>(FieldName, _groups.ToDictionary(x => x.Key.ToString(), x => string.Join(",", x.Value.Select(id => id.Value))));
            _view.SetEntity(entity);
        }

        private static Schema GetSchema()
        {
            // Looks the schema up first so it is built only once; building it a second time under
            // the same Guid is not done.
            var schema = Schema.Lookup(SchemaGuid);
            if (schema != null)
                return schema;
            var builder = new SchemaBuilder(SchemaGuid);
            builder.SetSchemaName("ViewTagGroups");
            builder.AddMapField(FieldName, typeof(string), typeof(string));
            return builder.Finish();
        }
    }

    public static class DoNotTagElementsWitSpecialParameters
    {
        public const string DoNotTagParameter = "Do Not Tag";

        /// <summary>
        /// True for an element whose Do Not Tag (instance or type) is on.
        /// </summary>
        public static Func<Element, bool> GetSkipElementTaggingPredicate()
        {
            return x => GalvoLio.ElementUtils.ElementExtensions.GetParameterValueAsBooleanNotNullableInstanceOrType(x, DoNotTagParameter);
        }
    }

    /// <summary>
    /// Tags the elements of the views that have a tagging template, as a group of that template.
    /// </summary>
    public class SmartTagsCreator
    {
        /// <summary>
        /// Each view starts with a fresh occupied list, so overlap is avoided only among tags in
        /// that view.
        /// </summary>
        public void FindElementsToTagAndTag(List<View> views, IViewConfig config, Transaction transaction, UIDocument uiDoc)
        {
            var skip = DoNotTagElementsWitSpecialParameters.GetSkipElementTaggingPredicate();
            foreach (var view in views.Where(x => x.IsValidObject && !(x is ViewSheet) && !(x is ViewSchedule)))
            {
                // A view with no configuration item, or the default empty GUID, fails the parse
                // and is skipped.
                var template = config.GetIViewParameters(view)?.TaggingTemplateUnitDependent?.TaggingGUID?.GUID;
                if (!Guid.TryParse(template, out var group))
                    continue;
                var toTag = new ElementsToTag
                {
                    View = view,
                    ElementsComb = new FilteredElementCollector(view.Document, view.Id).WhereElementIsNotElementType()
                        .Where(x => x.OwnerViewId == ElementId.InvalidElementId && !skip(x)).Select(x => new ElementOrLinkedElement { Element = x }).ToList(),
                    TagConfig = new TaggingConfiguration()
                };
                // Loading the stored groups first means the new tag ids are appended to the
                // template's existing group rather than replacing it.
                var persister = new ViewTagGroupsPersister(view);
                var occupied = new List<Outline>();
                // Passes null for groups, so CreateTags stores nothing itself; the tags go under
                // the template's Guid below.
                var tags = Dimensions.AssemblyDimensionManager.CreateTags(view.Document, view, TagMode.TM_ADDBY_CATEGORY, false, TagOrientation.Horizontal,
                    toTag.ElementsComb.Select(x => x.Element).ToList(), false, null, ref occupied, null, false, false, true);
                persister.Add(group, tags.Select(x => x.Id));
                persister.Persist();
            }
        }
    }
}
