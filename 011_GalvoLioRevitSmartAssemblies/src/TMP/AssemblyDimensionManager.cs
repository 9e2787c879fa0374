/*
 * Creates dimensions and tags on the section views of an assembly and records what was created on
 * each view. CreateDimensionsAndTags drives a run: it places grid annotations for non-free views
 * and may align views to a template. For each dimensionable view it then switches the active view,
 * builds smart dimensions, persists them and tags the visible elements. After that it runs smart
 * tagging over all assembly views and returns to the view that was active at the start. The Revit
 * transaction is shared through _tr, which SetActiveView commits and restarts around view
 * switches. Most steps catch their own exceptions, so one failing view or tag does not stop the
 * rest of the run.
 */
using Tallenex.Mui;
using GalvoLio.Geometry;
using System.Data;
using System.Linq;
using Autodesk.Revit.DB;
using System.Collections;
using Autodesk.Revit.UI;
using GalvoLio.ProgressBar;
using GalvoLio.ElementUtils;
using GalvoLio.ElementUtils.GeometryUtils;
using System.Collections.Generic;

using GalvoLio.Revit.Extentions;



using GalvoLio.Revit.UnitUtilities;

using static GalvoLio.ProgressBar.Progress;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.Dimensions;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Manager;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure.ElementMeasurers;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Services;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model;
using System;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Views.Annotations;
using GalvoLio.Revit.FramingExtensions4D.Classes.Dimensions.SmartDimensionsIntegration;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem;
using GalvoLio.Utilities;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingExtensions4D.Classes.Framing.FramingServices;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingDimensioning.DataAccess.EntityRepository;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.DTOs;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Geometry.Utilities;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.SmartTags;

namespace GalvoLio.Revit.SmartAssemblies.TMP
{
    public class AssemblyDimensionManager
    {
        private SmartDimensionsConfiguration _settings = null;
        /// <summary>
        /// Setting the transaction also copies it into the static SmartAssembliesTransaction of the
        /// measure-side AssemblyDimensionManager, so both classes work with the same transaction
        /// object.
        /// </summary>
        public Autodesk.Revit.DB.Transaction _tr
        {
            get { return _trInner; }
            set
            {
                _trInner = value;
                GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.AssemblyDimensionManager.SmartAssembliesTransaction = value;
            }
        }
        /// <summary>
        /// Backing field for _tr; writing it directly, as SetActiveView does by ref, does not run
        /// that copy into the static.
        /// </summary>
        public Transaction _trInner;
        /// <summary>
        /// Active view captured when a run starts; SetActiveView returns to it after each switch,
        /// and the run ends by reactivating it.
        /// </summary>
        private View _active;

        /// <summary>
        /// Measure rule configurations given to each SmartAssemblySmartDimensionsManager; they stay
        /// null unless SetAllMeasureRuleConfigs was called before the run.
        /// </summary>
        public List<MeasureConfiguration> AllMeasureRuleConfigs;


        public void SetAllMeasureRuleConfigs(List<MeasureConfiguration> allMeasureRuleConfigs) { AllMeasureRuleConfigs = allMeasureRuleConfigs; }


        public AssemblyDimensionManager(ISmartDimensionsAvailableParameterFilters documentParameterProvider)
        {
            _documentParameterProvider = documentParameterProvider;
        }
        private readonly ISmartDimensionsAvailableParameterFilters _documentParameterProvider;

        /// <summary>
        /// Overload for a full run: it forwards with updateByDc false and no partial update
        /// settings, so every view qualifies for dimensions and tags.
        /// </summary>
        public void CreateDimensionsAndTags(FramingExtensions4D.Classes.WorkShop.Managers.xx.DefaultWorkShopmanager dConfig,
            List<Autodesk.Revit.DB.Element> elements, Autodesk.Revit.DB.Element mainAssemblyElement, List<Autodesk.Revit.DB.View> allViews,
            Autodesk.Revit.DB.AssemblyInstance assembly, bool showProgressMessages, bool isFreeViews)
        {
            CreateDimensionsAndTags(dConfig, elements, mainAssemblyElement, allViews,
                         assembly, showProgressMessages, isFreeViews, false);
        }

        /// <summary>
        /// When updateSettings is given, it limits which views get dimensions and tags; a null
        /// value lets every view qualify.
        /// </summary>
        public void CreateDimensionsAndTags(
     FramingExtensions4D.Classes.WorkShop.Managers.xx.DefaultWorkShopmanager dConfig,
     List<Autodesk.Revit.DB.Element> elements,
     Autodesk.Revit.DB.Element mainAssemblyElement,
     List<Autodesk.Revit.DB.View> allViews,
     Autodesk.Revit.DB.AssemblyInstance assembly,
     bool showProgressMessages,
     bool isFreeViews,
     bool updateByDc,
     AssemblyPartialUpdateSettings updateSettings = null)
        {
            GridAnnotationPlacer gridAnnotationPlacer = null;
            // Grid annotations are placed only for assembly views, not free views. This call sits
            // outside the try, so an exception here reaches the caller.
            if (!isFreeViews)
            {
                gridAnnotationPlacer = new GridAnnotationPlacer();


                gridAnnotationPlacer.PlaceGridAnnotations<Autodesk.Revit.DB.View>(new FramingHost(mainAssemblyElement), allViews, dConfig.AssemblyViewsConfig);
            }

            try
            {
                var assemblyViewConfigurations = dConfig.AssemblyViewsConfig;

                // Without a view configuration nothing is dimensioned or tagged, and the active
                // view is left unchanged.
                if (assemblyViewConfigurations != null)
                {
                    _active = mainAssemblyElement.Document.ActiveView;

                    AssemblyInstanceViews assemblyInstanceView = new AssemblyInstanceViews(allViews);

                    // Views are aligned to the template assembly when the run does not come from
                    // the smart assemblies tool, or whenever updateByDc is set. The
                    // non-short-circuit | evaluates both sides either way.
                    if (!GLOBAL_SETTINGS.IsSmartAssembliesTool | updateByDc)
                    {
                        new AlignViewsByTemplateAssembly().Align(allViews, dConfig, assembly);
                    }

                    // Each dimensionable view has its own try, so an error in one view skips only
                    // the remaining steps for that view.
                    foreach (ViewSection view in assemblyInstanceView.GetAllDimensionableViews())
                    {
                        try
                        {
                            var viewType = assemblyViewConfigurations.GetViewParameters(view);

                            ProgressMessage(string.Format(Localization.GetString("messageCreatingViewDimensions"),
                             view.Name), showProgressMessages);

                            // The view is made active before it is dimensioned, but SetActiveView
                            // only switches views when copied view geometry is in use.
                            SetActiveView(view);

                            CreateDetailSectionDimension(view, viewType.SmartDimensionsConfiguration, updateSettings);

                            TagElements(elements, view, viewType, assemblyViewConfigurations.TagWithLeaders, assemblyViewConfigurations.AvoidTagOverlap, updateSettings);
                        }
                        catch { }
                    }

                    // Smart tagging runs once, after the loop, and over all assembly views rather
                    // than only the dimensionable sections.
                    DoSmartTagging(assemblyInstanceView.AllViews, assemblyViewConfigurations, updateSettings);

                    SetActiveView(_active);

                    // Grid annotation lengths are refreshed only when annotations were placed
                    // above, which means non-free views only.
                    gridAnnotationPlacer?.UpdateGridAnnotationLength(assembly.Document);
                }
            }

            catch { }

        }

        private void CreateDetailSectionDimension(ViewSection view, SmartDimensionsConfiguration smartDimensionsConfiguration, GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate.AssemblyPartialUpdateSettings updateSettings = null)
        {
            DimensionPersister persister = null;
            IList<DimensionAndTag> dimensionsAndTags = null;

            // With a null updateSettings this comparison becomes null == false, which is false, so
            // the view is dimensioned; only an explicit false from ShouldDimensionView skips it.
            if (updateSettings?.ShouldDimensionView(view) == false)
                return;

            try
            {
                try
                {
                    persister = null;

                    // CreateDimensions returns tuples; only their first item, the Dimension, is
                    // kept, and null results are dropped before persisting.
                    var createdDimensions = new FramingExtensions4D.Classes.Dimensions.SmartDimensionsIntegration.SmartAssemblySmartDimensionsManager<View>(new Autodesk.Revit.UI.UIDocument(view.Document), smartDimensionsConfiguration, _documentParameterProvider, AllMeasureRuleConfigs)
    .CreateDimensions(view, ref dimensionsAndTags, ref persister).Select((x) => x.Item1).Where(x => x != null).ToList();

                    // No text notes are created on this path, so an empty list is passed.
                    PesistDimensionsToView(view, createdDimensions, new List<Autodesk.Revit.DB.Element>());

                }
                catch
                {

                }

            }

            catch { }
        }

        /// <summary>
        /// Updates the progress window comment only when messages are requested and the window is
        /// open. Any failure is ignored, so progress reporting cannot interrupt the run.
        /// </summary>
        private void ProgressMessage(string message, bool showProgressMessages)
        {
            try
            {
                if (showProgressMessages)
                {
                    if (Progress.IsShown)
                    {
                        Progress.SetComment(message);
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Registers every dimension and every text note as an along-shape instance in the view's
        /// ViewDimensions record, then persists that record on the view. An exception before
        /// Persist leaves the record unsaved without any error reaching the caller.
        /// </summary>
        private static void PesistDimensionsToView(ViewSection v, List<Autodesk.Revit.DB.Dimension> dims, List<Autodesk.Revit.DB.Element> CreatedTextNotes)
        {
            try
            {
                ViewDimensions viewDimensions = ViewDimensions.GetViewDimensions(v);

                foreach (var dim in dims)
                {
                    viewDimensions.DimensionInstances.Add(new ViewDimensionInstance(FrameDimensionInstanceType.Frming_DIMENSION_ALONG_SHAPE, dim));
                }
                foreach (var tn in CreatedTextNotes)
                {
                    viewDimensions.DimensionInstances.Add(new ViewDimensionInstance(FrameDimensionInstanceType.Frming_DIMENSION_ALONG_SHAPE, tn));

                }

                viewDimensions.Persist(v);

            }
            catch { }
        }

        /// <summary>
        /// Commits the shared transaction, activates v through a new UIDocument and at once sets
        /// the view back to _active. The finally block then prepares and restarts the transaction,
        /// so the caller continues inside a started transaction even if the view switch throws.
        /// Nothing happens unless CopiedGeometryHelper.SM_USE_VIEW_Geometry is set.
        /// </summary>
        private void SetActiveView(View v)
        {
            try
            {
                if (CopiedGeometryHelper.SM_USE_VIEW_Geometry)
                {
                    // The active view is switched outside a transaction, so the open transaction
                    // is committed first.
                    _tr.Commit();

                    try
                    {
                        var uiDoc = new Autodesk.Revit.UI.UIDocument(v.Document) { ActiveView = v };

                        uiDoc.ActiveView = _active;

                    }
                    finally
                    {
                        // The backing field is passed by ref so the helper can replace the
                        // transaction object before it is started again.
                        AssemblyCreator.SetAssemblyTransactionPreprocessor(ref _trInner);

                        _tr.Start();
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// For each view that has a configuration and may be tagged, deletes the tag group stored
        /// under the template's tagging GUID. SmartTagsCreator then tags all permitted views in a
        /// single call using the shared transaction. The document is taken from the first view, so
        /// all views are expected to belong to one document.
        /// </summary>
        private void DoSmartTagging(List<View> views, GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.IViewConfig c, AssemblyPartialUpdateSettings updateSettings)
        {
            if (views != null && views.Count > 0)
            {
                var doc = views.FirstOrDefault().Document;

                var uiDoc = new Autodesk.Revit.UI.UIDocument(doc);
                
                foreach (var v in views)
                {
                    var vip = c.GetIViewParameters(v);

                    bool shouldTag = updateSettings?.ShouldTagView(v) ?? true;

                    if (vip == null || !shouldTag)
                        continue;

                    Guid g = Guid.Empty;


                    // A GUID that fails to parse leaves g empty, so nothing is deleted for that
                    // view.
                    Guid.TryParse(vip.TaggingTemplateUnitDependent.TaggingGUID.GUID, out g);

                    if (g != Guid.Empty)
                    {
                        var d = new ViewTagGroupsPersister(v);

                        d.Delete(g);

                    }
                }

                // This filter checks only the update settings, so views that have no view
                // parameters are still passed to the creator.
                new SmartTagsCreator().FindElementsToTagAndTag(
                                                 views.Where(x => updateSettings?.ShouldTagView(x) ?? true).ToList(),
                                                 c,
                                                 _tr,
                                                 uiDoc);
            }
        }

        /// <summary>
        /// Tags the given elements only when the view's tag template asks for tags, and only those
        /// elements that are visible in v and not excluded by the special-parameter predicate.
        /// </summary>
        private static void TagElements(List<Autodesk.Revit.DB.Element> elements,
                                Autodesk.Revit.DB.ViewSection v,
                                FramingExtensions4D.Classes.WorkShop.AssemblyViewConfigItem c,
                                bool tagWithLeaders,
                                bool avoidTagOverlap,
                                GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate.AssemblyPartialUpdateSettings updateSettings)
        {
            try
            {
                bool shouldTagView = updateSettings?.ShouldTagView(v) ?? true;
                if (!shouldTagView)
                    return;
                if (c?.TagTemplate != null)
                {
                    if(c.TagTemplate.CreateTag)
                    {

                            // Collects the ids of non-type elements visible in this view, so
                            // elements hidden in it are not tagged.
                            ICollection<ElementId> visibleIds = new FilteredElementCollector(v.Document, v.Id)
                     .WhereElementIsNotElementType()
                     .ToElementIds();

                        var skipElementTags = DoNotTagElementsWitSpecialParameters.GetSkipElementTaggingPredicate();

                        var elements2 = elements.Where(x => visibleIds.Contains(x.Id) && !skipElementTags(x)).ToList();


                        // The same outlines list is passed by ref to both CreateTags calls, so the
                        // second call receives whatever the first call added.
                        List<Outline> outlines = new List<Outline>();
                        try
                        {
                            // The first qualifying element is tagged on its own with no tag group
                            // persister; an empty list is passed when no element qualifies.
                            FramingExtensions4D.Classes.Dimensions.AssemblyDimensionManager.CreateTags(v.Document, v, TagMode.TM_ADDBY_CATEGORY, tagWithLeaders, TagOrientation.Horizontal, elements2.Take(1).ToList(), false, null, ref outlines, null, true, false, avoidTagOverlap);
                        }
                        catch { }

                        try
                        {
                            var tgp = new ViewTagGroupsPersister(v);

                            // The remaining elements are tagged with a ViewTagGroupsPersister for
                            // this view and the opposite value of the flag used in the first call.
                            FramingExtensions4D.Classes.Dimensions.AssemblyDimensionManager.CreateTags(v.Document, v, TagMode.TM_ADDBY_CATEGORY, tagWithLeaders, TagOrientation.Horizontal, elements2.Skip(1).ToList(), false, null, ref outlines, tgp, false, false, avoidTagOverlap);

                        }
                        catch { }
                    }
                
                }
            }
            catch
            {

            }

        }
        /// <summary>
        /// Walks the list from the last dimension down to index 1 and passes each neighbouring pair
        /// (i - 1, i) with pushVec and the view's scale and direction. With three dimensions the
        /// pairs are (1, 2) and then (0, 1); with fewer than two dimensions nothing happens.
        /// </summary>
        public static void ShiftDimensionsInPlace(List<Autodesk.Revit.DB.Dimension> createdDimensions, XYZ pushVec, View view)
        {
            try
            {
                if (createdDimensions.Count > 1)
                {
                    for (int i = createdDimensions.Count - 1; i >= 0; i--)
                    {
                        if (i != 0)
                        {
                            DimensionUtils.ChangeDimensionOffsetFromAnotherDimension(createdDimensions[i - 1], createdDimensions[i], pushVec, 0, view.Scale, view.ViewDirection);

                        }
                    }
                }
            }
            catch { }
        }
        /// <summary>
        /// Makes the same pairwise walk as the overload above, over DimensionInfo items. In
        /// addition, the vector returned for each pair moves the smart dimensions tag of item i -
        /// 1, when that item has one.
        /// </summary>
        public static void ShiftDimensionsInPlace(List<DimensionInfo> createdDimensions, XYZ pushVec, View view)
        {
            try
            {
                if (createdDimensions.Count > 1)
                {
                    for (int i = createdDimensions.Count - 1; i >= 0; i--)
                    {
                        if (i != 0)
                        {
                            var newOrig = DimensionUtils.ChangeDimensionOffsetFromAnotherDimension(createdDimensions[i - 1].Dimension, createdDimensions[i].Dimension, pushVec, 0, view.Scale, view.ViewDirection);
                            if (createdDimensions[i - 1].SmartDimensionsTag != null)
                            {

                                // MoveElement translates by the given vector, so newOrig acts here
                                // as an offset rather than a target point.
                                ElementTransformUtils.MoveElement(createdDimensions[i - 1].SmartDimensionsTag.Document,createdDimensions[i - 1].SmartDimensionsTag.Id, newOrig);
                            }

                        }
                    }
                }
            }
            catch { }
        }
       

    }
}
