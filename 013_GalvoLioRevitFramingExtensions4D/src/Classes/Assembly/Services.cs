/*
 * Several separate helpers for assembly updates. One gives a copy assembly's section views the
 * crop boxes of the matching views of its type's main assembly, which is the first assembly of
 * that type that has views. One failure preprocessor deletes warnings so that transactions can
 * commit. One helper closes an assembly's open views after restoring the view that was active
 * before. Another loads the dimensioning configurations from an XML file, first seeding that file
 * from the component library when it is missing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.MainAssembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Manager;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.SerializationUtils;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Services
{
    /// <summary>
    /// Gives a copy's views the crop boxes of the same views of its type's main assembly.
    /// </summary>
    public class AlignViewsByTemplateAssembly
    {
        public void Align(List<View> views, DefaultWorkShopmanager conf, AssemblyInstance assembly)
        {
            // The main assembly is the first assembly of the same type that some view names as its
            // associated assembly; with none, or when this assembly is that main one, there is
            // nothing to copy from.
            var main = new MainAssemblyAndCopies(assembly, FramingAssemblyManagerUtils.GetMainAssemblieByOwningViews).MainAssemblie;
            if (main == null || main.Id == assembly.Id)
                return;
            var templateViews = CollectorUtils.GetAllAssemblyViews(main);
            foreach (var view in views.OfType<ViewSection>())
            {
                // Views are paired by view type, taking the first template view of that type; a
                // view whose type the main assembly lacks keeps its own crop box.
                var viewType = AssemblyViewConfigItem.GetViewType(view);
                var template = templateViews.FirstOrDefault(x => AssemblyViewConfigItem.GetViewType(x) == viewType);
                if (template != null)
                    view.CropBox = template.CropBox;
            }
        }
    }

    /// <summary>
    /// Lets the assembly transactions commit through their warnings.
    /// </summary>
    public class AssemblyFailuresPreprocessor : IFailuresPreprocessor
    {
        /// <summary>
        /// Only warnings are deleted; errors stay, and Continue hands them on to Revit's normal
        /// failure handling.
        /// </summary>
        public FailureProcessingResult PreprocessFailures(FailuresAccessor failuresAccessor)
        {
            foreach (var failure in failuresAccessor.GetFailureMessages().Where(x => x.GetSeverity() == FailureSeverity.Warning))
                failuresAccessor.DeleteWarning(failure);
            return FailureProcessingResult.Continue;
        }
    }

    /// <summary>
    /// It adds nothing, so disassembly transactions handle warnings exactly as the base class does.
    /// </summary>
    public class AssemblyDisassembleFailuresPreprocessor : AssemblyFailuresPreprocessor
    {
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop
{
    /// <summary>
    /// The elements of an assembly to make, and its name.
    /// </summary>
    public class NameElementList
    {
        public NameElementList(string name, List<Element> elements)
        {
            Name = name;
            // The caller's list is stored by reference, so later changes to it show through
            // Elements.
            Elements = elements;
        }

        public string Name { get; }
        public List<Element> Elements { get; }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Helpers
{
    public static class AssemblyHellper
    {
        /// <summary>
        /// Closes the assembly's views an update opened and makes the view active before it active again.
        /// </summary>
        public static void CloseOpenedAssemblyViews(Document doc, AssemblyInstance assembly, Transaction transaction, View activeViewBefore)
        {
            var uiDocument = new UIDocument(doc);
            // The earlier view is made active first, because the loop below never closes the
            // active view; an invalid or null earlier view leaves the current one active.
            if (activeViewBefore != null && activeViewBefore.IsValidObject)
                uiDocument.ActiveView = activeViewBefore;
            foreach (var uiView in uiDocument.GetOpenUIViews())
            {
                // Only views associated with this assembly are closed; other open views stay.
                if (doc.GetElement(uiView.ViewId) is View view && view.AssociatedAssemblyInstanceId == assembly.Id && view.Id != uiDocument.ActiveView.Id)
                    uiView.Close();
            }
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.SmartAssemblySpecific
{
    public static class SmartAssembliesCache
    {
        public const string DimensioningConfigurationsFileName = "DimensioningConfigurations.xml";

        /// <summary>
        /// The dimensioning configurations of the tool; on first use they start as the component library's.
        /// </summary>
        public static List<MeasureConfiguration> GetAllDimensioningConfigsFullV2(Document doc)
        {
            // The tool's copy lives in the workshop root, and the library copy is only a seed: it
            // is copied when the tool's file is missing and is never copied over an existing file.
            var path = Path.Combine(GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning(), DimensioningConfigurationsFileName);
            var libraryFile = Path.Combine(ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial(), DimensioningConfigurationsFileName);
            if (!File.Exists(path) && File.Exists(libraryFile))
                File.Copy(libraryFile, path);
            // A failed or mismatched deserialisation gives an empty list instead of null.
            return Serializer.DeserializeXml(typeof(List<MeasureConfiguration>), path, true, false) as List<MeasureConfiguration> ?? new List<MeasureConfiguration>();
        }
    }
}
