/*
 * Builds and maintains an assembly's drawings: it turns the assembly's axes to its main element,
 * makes the views the configuration items ask for, records each view's type, applies names, scales
 * and templates, clears old annotations, and lays views and schedules out on the assembly sheet.
 * CreateView is where views are made here; the type it records is what GetViewType and
 * GetViewParameters read back to pair each view with its item in every later step. The sheet
 * layout places only the views in the list it receives, so deletions by
 * ApplyViewSettingsAndDeleteNotNeeded and additions by CreateMissingViews must already be in that
 * list. Each method that reads item templates calls SetAllViewTemplates first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.Rotate;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate
{
    public static class AssemblyTransformUtils
    {
        /// <summary>
        /// Turns the assembly's axes to the main element: Y along the given direction (reversed with flip), Z up, X
        /// across; a sloped framing member keeps X along its axis. True when the axes changed.
        /// </summary>
        public static bool SetAssemblyTransformSmartAssemblies(AssemblyInstance assembly, XYZ direction, Element mainElement, Func<Element, bool> isSlopedFraming, bool flip)
        {
            // Short form: orientation on, rotation around X free, and a gizmo the user turned is
            // overwritten.
            return SetAssemblyTransformSmartAssemblies(assembly, direction, mainElement, isSlopedFraming, flip, true, lockRotationAroundX: false, aggreedToModifyGizmoMovedDirectly: true);
        }

        /// <summary>
        /// As above; without enableOrientation only the flip is applied, lockRotationAroundX keeps Z up for a sloped
        /// member, and a gizmo the user turned by hand is only changed when aggreedToModifyGizmoMovedDirectly.
        /// </summary>
        public static bool SetAssemblyTransformSmartAssemblies(AssemblyInstance assembly, XYZ direction, Element mainElement, Func<Element, bool> isSlopedFraming, bool enableFlip, bool enableOrientation,
            bool lockRotationAroundX, bool aggreedToModifyGizmoMovedDirectly)
        {
            // A missing or zero direction leaves the assembly as it is and reports no change.
            if (direction == null || direction.IsZeroLength())
                return false;
            var current = assembly.GetTransform();
            // Only the horizontal part of the direction counts, so Y is level: direction (3,4,5)
            // gives Y (0.6,0.8,0) once normalized, Z (0,0,1) and X = Y×Z = (0.8,-0.6,0).
            var y = enableOrientation ? new XYZ(direction.X, direction.Y, 0) : current.BasisY;
            // A vertical direction has no horizontal part, so the current Y is kept rather than
            // normalizing a zero vector.
            if (y.IsZeroLength())
                y = current.BasisY;
            y = y.Normalize();
            var z = XYZ.BasisZ;
            // For a straight sloped member, Y becomes the level vector across it (Z×axis) and Z
            // becomes axis×Y, so Y×Z gives back the axis as X; curved members keep the level axes.
            if (!lockRotationAroundX && isSlopedFraming(mainElement) && mainElement.Location is LocationCurve lc && lc.Curve is Line line)
            {
                var x0 = line.Direction;
                y = z.CrossProduct(x0).Normalize();
                z = x0.CrossProduct(y).Normalize();
            }
            // The flip negates Y after orientation and so also reverses X; with orientation off it
            // negates the current Y, so two calls in a row return to the first axes.
            if (enableFlip)
                y = y.Negate();
            // The origin is kept, so the assembly only turns about its current origin.
            var wanted = Transform.Identity;
            wanted.Origin = current.Origin;
            wanted.BasisY = y;
            wanted.BasisZ = z;
            wanted.BasisX = y.CrossProduct(z).Normalize();
            // Axes that already match the current ones, as IsTwoTransformsEqual judges, are not
            // written and the result is false.
            if (wanted.IsTwoTransformsEqual(current))
                return false;
            if (!aggreedToModifyGizmoMovedDirectly && !IsSetByTool(current))
                return false;
            assembly.SetTransform(wanted);
            return true;
        }

        /// <summary>
        /// The tools keep Z up, or along a member's slope with X level; a gizmo turned otherwise was turned by hand.
        /// </summary>
        private static bool IsSetByTool(Transform transform)
        {
            // Example: a level assembly has Z = (0,0,1) and passes; on a sloped member the tool's
            // Y = Z×axis has zero Z and passes too; a gizmo tilted with Y pointing partly up
            // fails.
            return transform.BasisZ.IsAlmostEqualTo(XYZ.BasisZ) || Math.Abs(transform.BasisY.Z) < 1e-9;
        }
    }

    public static class FrameAssemblyUtilities
    {
        /// <summary>
        /// Makes the views the configuration asks for of each assembly, and gives out the sections, the front and back
        /// sections, the material take-offs and the part lists among them.
        /// </summary>
        public static List<View> CreateAllAssemblyViewsGetDetailSectionA(Document doc, List<ElementId> assemblyIds, AssemblyViewConfig config, ref List<ViewSection> views, ref List<ViewSection> sectionsFrontBackViews,
            ref List<ViewSchedule> materialsScheduleViews, ref List<ViewSchedule> mainCutouts)
        {
            var result = new List<View>();
            config.SetAllViewTemplates(doc);
            foreach (var assemblyId in assemblyIds)
            {
                // Views are made assembly by assembly, in the order of the configuration items;
                // only items with CreateView take part.
                foreach (var item in config.AssemblyViewConfigItems.Where(x => x.CreateView))
                {
                    var view = UpdateAssembly.CreateView(doc, assemblyId, item);
                    // Items of kind None, Level or sheet give no view and are skipped.
                    if (view == null)
                        continue;
                    result.Add(view);
                    // The ref lists are appended to, not cleared, so the caller passes existing
                    // lists; 3D views go only into the returned list.
                    switch (view)
                    {
                        case ViewSection section:
                            views.Add(section);
                            // A section A and its back view go into both section lists.
                            if (item.ViewType == RevitAssemblyViewType.SectionA || item.ViewType == RevitAssemblyViewType.SectionABackView)
                                sectionsFrontBackViews.Add(section);
                            break;
                        // The take-off case must stay above the general schedule case, which takes
                        // every other schedule, part lists included.
                        case ViewSchedule schedule when item.ViewType == RevitAssemblyViewType.MaterialTakeOff:
                            materialsScheduleViews.Add(schedule);
                            break;
                        case ViewSchedule schedule:
                            mainCutouts.Add(schedule);
                            break;
                    }
                }
            }
            return result;
        }
    }

    public static class UpdateAssembly
    {
        /// <summary>
        /// Makes the view of the assembly that the item describes, named, scaled, templated and turned by it.
        /// </summary>
        public static View CreateView(Document doc, ElementId assemblyId, AssemblyViewConfigItem item)
        {
            View view;
            switch (item.ViewType)
            {
                case RevitAssemblyViewType.PartList:
                    view = AssemblyViewUtils.CreatePartList(doc, assemblyId);
                    break;
                case RevitAssemblyViewType.MaterialTakeOff:
                    view = AssemblyViewUtils.CreateMaterialTakeoff(doc, assemblyId);
                    break;
                case RevitAssemblyViewType.View3D:
                    view = AssemblyViewUtils.Create3DOrthographic(doc, assemblyId);
                    break;
                case RevitAssemblyViewType.None:
                case RevitAssemblyViewType.Level:
                case RevitAssemblyViewType.AssemblyDrawingSheetView:
                    // These kinds are not made here; returning before SetViewType means this
                    // method tags no view with them.
                    return null;
                default:
                    // Every other kind becomes an assembly detail section with the orientation
                    // GetOrientation picks.
                    view = AssemblyViewUtils.CreateDetailSection(doc, assemblyId, GetOrientation(item.ViewType));
                    // A back view is the same section turned half a turn about a vertical line
                    // through the view origin, so it looks at the cut from the other side.
                    if (item.ViewType == RevitAssemblyViewType.SectionABackView || item.ViewType == RevitAssemblyViewType.SectionBBackView)
                        ElementTransformUtils.RotateElement(doc, view.Id, Line.CreateUnbound(view.Origin, XYZ.BasisZ), Math.PI);
                    if (item.Rotation.IsSomeKindOfRotation())
                    {
                        // The rotater's transform is reduced to one angle from its X axis: a
                        // BasisX of (0,1,0) gives atan2(1,0) = π/2, a quarter turn about the view
                        // direction.
                        var turn = new ViewSectionRotater().GeSectionViewRotateTransform(view, item.Rotation);
                        ElementTransformUtils.RotateElement(doc, view.Id, Line.CreateUnbound(view.Origin, view.ViewDirection), Math.Atan2(turn.BasisX.Y, turn.BasisX.X));
                    }
                    break;
            }
            // The recorded type is what the other methods read back to find this view's item.
            AssemblyViewConfigItem.SetViewType(view, item.ViewType);
            ApplyViewSettings(view, item);
            return view;
        }

        private static AssemblyDetailViewOrientation GetOrientation(RevitAssemblyViewType viewType)
        {
            // Plans share the top elevation's orientation and flipped plans the bottom's;
            // ElevationFront and any kind not listed fall to the front elevation.
            switch (viewType)
            {
                case RevitAssemblyViewType.ElevationBack: return AssemblyDetailViewOrientation.ElevationBack;
                case RevitAssemblyViewType.ElevationTop:
                case RevitAssemblyViewType.ElevationPlan: return AssemblyDetailViewOrientation.ElevationTop;
                case RevitAssemblyViewType.ElevationBottom:
                case RevitAssemblyViewType.ElevationPlanFlipped: return AssemblyDetailViewOrientation.ElevationBottom;
                case RevitAssemblyViewType.SectionLeft: return AssemblyDetailViewOrientation.ElevationLeft;
                case RevitAssemblyViewType.SectionRight: return AssemblyDetailViewOrientation.ElevationRight;
                case RevitAssemblyViewType.SectionA:
                case RevitAssemblyViewType.SectionABackView: return AssemblyDetailViewOrientation.DetailSectionA;
                case RevitAssemblyViewType.SectionB:
                case RevitAssemblyViewType.SectionBBackView: return AssemblyDetailViewOrientation.DetailSectionB;
                default: return AssemblyDetailViewOrientation.ElevationFront;
            }
        }

        private static void ApplyViewSettings(View view, AssemblyViewConfigItem item)
        {
            // A blank item name leaves the view's name as made; otherwise the assembly type name
            // and " - " are passed along with it.
            if (!string.IsNullOrWhiteSpace(item.ViewName))
                item.SetViewName(view, item.ViewName, ((AssemblyInstance)view.Document.GetElement(view.AssociatedAssemblyInstanceId)).AssemblyTypeName + " - ", true);
            // Schedules get no scale, and an item scale of zero or below keeps the view's own.
            if (!(view is ViewSchedule) && item.Scale > 0)
                view.Scale = item.Scale;
            // The template is applied only when the id still leads to a view that is a template,
            // so a deleted or wrong id is ignored.
            if (item.ViewTemplateId != ElementId.InvalidElementId && view.Document.GetElement(item.ViewTemplateId) is View template && template.IsTemplate)
                view.ViewTemplateId = item.ViewTemplateId;
        }

        /// <summary>
        /// Gives the assembly's views the templates their items name.
        /// </summary>
        public static void CopyParametersFromTemplateViewsToCurrentViews(AssemblyInstance assembly, DefaultWorkShopmanager conf, bool isUpdate, bool updateByDc)
        {
            conf.AssemblyViewsConfig.SetAllViewTemplates(assembly.Document);
            foreach (var view in CollectorUtils.GetAllAssemblyViews(assembly))
            {
                var item = conf.AssemblyViewsConfig.GetViewParameters(view);
                // When creating, every item with a template applies it; on an update only items
                // marked UpdateView do. Views with no item keep their template.
                if (item != null && item.ViewTemplateId != ElementId.InvalidElementId && (!isUpdate || item.UpdateView))
                    view.ViewTemplateId = item.ViewTemplateId;
            }
        }

        public static void ApplyScheduleTemplates(List<ViewSchedule> schedules, AssemblyViewConfig config, Document doc)
        {
            config.SetAllViewTemplates(doc);
            foreach (var schedule in schedules)
            {
                var item = config.GetViewParameters(schedule);
                // Schedules with no item or no template keep what they have.
                if (item != null && item.ViewTemplateId != ElementId.InvalidElementId)
                    schedule.ViewTemplateId = item.ViewTemplateId;
            }
        }

        public static void ApplyScheduleTemplate(AssemblyInstance assembly, List<View> views, AssemblyViewConfig config)
        {
            // Only part lists go through here; take-offs go through ApplyTakeOffTemplate.
            ApplyScheduleTemplates(views.OfType<ViewSchedule>().Where(x => AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.PartList).ToList(), config, assembly.Document);
        }

        public static void ApplyTakeOffTemplate(AssemblyInstance assembly, List<View> views, AssemblyViewConfig config)
        {
            ApplyScheduleTemplates(views.OfType<ViewSchedule>().Where(x => AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.MaterialTakeOff).ToList(), config, assembly.Document);
        }

        /// <summary>
        /// Deletes what the views own (dimensions, text notes, tags) where the views are dimensioned, or tagged, again.
        /// </summary>
        public static void DeleteDimensionsAndTags(List<View> views, Document doc, AssemblyViewConfig config, AssemblyPartialUpdateSettings updateSettings)
        {
            // Sheets are skipped; views without an item are cleared too, views whose item says not
            // to update are not.
            foreach (var view in views.Where(x => x.IsValidObject && !(x is ViewSheet)))
            {
                var item = config.GetViewParameters(view);
                if (item != null && !item.UpdateView)
                    continue;
                // Everything the view owns counts, not only dimensions but tags, text and other
                // view-specific elements; the whole document is scanned once per view.
                var owned = new FilteredElementCollector(doc).WhereElementIsNotElementType().Where(x => x.OwnerViewId == view.Id).ToList();
                // Tags go when the settings say to retag the view, everything else when they say
                // to redimension it; with no settings both go.
                var toDelete = owned.Where(x => x is IndependentTag ? updateSettings?.ShouldTagView(view) ?? true : updateSettings?.ShouldDimensionView(view) ?? true)
                    .Select(x => x.Id).ToList();
                if (toDelete.Count > 0)
                    doc.Delete(toDelete);
            }
        }

        /// <summary>
        /// Deletes the views whose items are gone or no longer made, and sets the others up by their items.
        /// </summary>
        public static void ApplyViewSettingsAndDeleteNotNeeded(AssemblyInstance assembly, ref List<View> views, AssemblyViewConfig config, Action<View> afterApply)
        {
            config.SetAllViewTemplates(assembly.Document);
            // Walking backwards lets RemoveAt drop a view without skipping the next one.
            for (int i = views.Count - 1; i >= 0; i--)
            {
                var view = views[i];
                var viewType = AssemblyViewConfigItem.GetViewType(view);
                // The sheet, the level view and views with no recorded type are never deleted or
                // reset here.
                if (viewType == RevitAssemblyViewType.None || viewType == RevitAssemblyViewType.AssemblyDrawingSheetView || viewType == RevitAssemblyViewType.Level)
                    continue;
                var item = config.GetViewParameters(view);
                // A view whose item is gone or no longer made is deleted from the model and from
                // the caller's list.
                if (item == null || !item.CreateView)
                {
                    DocumentUtils.DeleteElement(view);
                    views.RemoveAt(i);
                    continue;
                }
                // Views whose item is not marked for update keep their name, scale and template,
                // and the callback is not called for them.
                if (item.UpdateView)
                {
                    ApplyViewSettings(view, item);
                    afterApply?.Invoke(view);
                }
            }
        }

        /// <summary>
        /// Makes the views the configuration asks for that the assembly lacks.
        /// </summary>
        public static void CreateMissingViews(AssemblyInstance assembly, ref List<View> views, AssemblyViewConfig config)
        {
            config.SetAllViewTemplates(assembly.Document);
            // A kind already present is not made again, even when several items name it; the set
            // is not updated in the loop, so two items of one missing kind each make a view.
            var present = new HashSet<RevitAssemblyViewType>(views.Select(AssemblyViewConfigItem.GetViewType));
            foreach (var item in config.AssemblyViewConfigItems.Where(x => x.CreateView && !present.Contains(x.ViewType)))
            {
                var view = CreateView(assembly.Document, assembly.Id, item);
                // Made views join the caller's list so later steps such as the sheet layout see
                // them.
                if (view != null)
                    views.Add(view);
            }
        }

        /// <summary>
        /// The assembly's sheet with its title block, its views in a row from the sheet's left, schedules and legends
        /// beneath: made when missing; on an update the viewports of gone views leave and the new views join.
        /// </summary>
        public static void ApplySheetTemplateSmartAssemblies(AssemblyInstance assembly, List<View> views, DefaultWorkShopmanager conf, Func<Document, List<View>> getLegends, bool isUpdate, bool updateByDc,
            AssemblyPartialUpdateSettings updateSettings = null)
        {
            var doc = assembly.Document;
            var config = conf.AssemblyViewsConfig;
            // Only the assembly's first sheet is used.
            var sheet = assembly.GetAssemblySheets().FirstOrDefault();
            if (sheet == null)
            {
                // On an update with no sheet among the views and no title block named, no sheet is
                // made.
                if (isUpdate && !views.Any(x => AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.AssemblyDrawingSheetView) && string.IsNullOrWhiteSpace(config.SheetTitleBlockName))
                    return;
                // The title block type is matched by exact name; with no match no sheet is made
                // and nothing is placed.
                var titleBlock = new FilteredElementCollector(doc).OfClass(typeof(FamilySymbol)).OfCategory(BuiltInCategory.OST_TitleBlocks)
                    .FirstOrDefault(x => x.Name == config.SheetTitleBlockName);
                if (titleBlock == null)
                    return;
                sheet = AssemblyViewUtils.CreateSheet(doc, assembly.Id, titleBlock.Id);
                // The new sheet is tagged so later updates recognise it.
                AssemblyViewConfigItem.SetViewType(sheet, RevitAssemblyViewType.AssemblyDrawingSheetView);
            }
            // Read before deletions; only viewports of views missing from the list are deleted and
            // only views from the list are placed, so the two never meet.
            var placed = sheet.GetAllPlacedViews();
            // Viewports of views not in the list leave the sheet, except legends; ToList fixes the
            // set before anything is deleted.
            foreach (var viewport in sheet.GetAllViewports().Select(doc.GetElement).OfType<Viewport>().Where(x => !views.Any(v => v.Id == x.ViewId)).ToList())
            {
                if (!(doc.GetElement(viewport.ViewId) is View placedView) || placedView.ViewType != ViewType.Legend)
                    doc.Delete(viewport.Id);
            }
            // New views start to the right of everything still on the sheet: at the spacing, or at
            // the rightmost viewport's edge plus the spacing if that is larger.
            double x = config.SheetViewSpacing;
            foreach (var viewport in sheet.GetAllViewports().Select(doc.GetElement).OfType<Viewport>())
                x = Math.Max(x, viewport.GetBoxOutline().MaximumPoint.X + config.SheetViewSpacing);
            // Sheets, schedules and views already on the sheet get no viewport; schedules are
            // placed below instead.
            var toPlace = views.Where(v => v.IsValidObject && !(v is ViewSheet) && !(v is ViewSchedule) && !placed.Contains(v.Id)).ToList();
            // Legends are added only when the sheet is laid out on creation, not on an update.
            if (!isUpdate)
                toPlace.AddRange(getLegends(doc).Where(v => !placed.Contains(v.Id)));
            foreach (var view in toPlace)
            {
                var outline = view.Outline;
                double width = outline.Max.U - outline.Min.U;
                double height = outline.Max.V - outline.Min.V;
                // Views Revit will not put on this sheet, such as ones already on another sheet,
                // are skipped and take no room.
                if (!Viewport.CanAddViewToSheet(doc, sheet.Id, view.Id))
                    continue;
                // Viewport.Create takes the box centre, hence half the width and height: with
                // spacing 0.1 a 0.5 ft wide view is centred at x = 0.35, and the next view starts
                // at 0.7.
                Viewport.Create(doc, sheet.Id, view.Id, new XYZ(x + width / 2, config.SheetViewSpacing + height / 2 + 0.3, 0));
                x += width + config.SheetViewSpacing;
            }
            // Schedules start at the left edge on every run and step 0.6 ft apart, whatever is
            // already on the sheet.
            double scheduleX = config.SheetViewSpacing;
            // Schedules already on this sheet are found through their sheet instances and not
            // placed again.
            var scheduled = new FilteredElementCollector(doc).OfClass(typeof(ScheduleSheetInstance)).Cast<ScheduleSheetInstance>()
                .Where(s => s.OwnerViewId == sheet.Id).Select(s => s.ScheduleId).ToList();
            foreach (var schedule in views.OfType<ViewSchedule>().Where(s => s.IsValidObject && !scheduled.Contains(s.Id)))
            {
                ScheduleSheetInstance.Create(doc, sheet.Id, schedule.Id, new XYZ(scheduleX, config.SheetViewSpacing, 0));
                scheduleX += 0.6;
            }
        }
    }
}
