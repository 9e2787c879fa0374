/*
 * Creates a Revit assembly from one element, then builds its views, dimensions, schedules, images
 * and sheet. CreateAssemblyFromElements opens an outer transaction group and calls
 * CreateAndNameAssemblie, which collects the sub-components, creates the AssemblyInstance inside
 * the main group and applies the requested type name. If an instance exists and no full cancel was
 * requested, a second phase reopens the main group. It then runs the view and dimension steps in
 * one transaction, which CommitAndStartTransaction commits and restarts between stages. Every
 * transaction gets an assembly failure preprocessor before it starts, and a full cancel rolls back
 * the outer group.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Services;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils;
using GalvoLio.Revit.FramingExtensions4D.Classes.Views.MakeshiftAssembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.ViewerManagement;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;
using GalvoLio.Revit.SmartAssemblies.Classes;
#region

using GalvoLio.Utilities.Extensions;
using GalvoLio.Revit.SmartAssemblies.TMP.Rebars;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.ElementUtils;
using GalvoLio.ElementExtentions;

using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.ViewerManagement;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement;



using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;

using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Views.Annotations;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Services;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Views;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate;
using GalvoLio.Revit.SmartAssemblies.Classes;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.SmartAssemblySpecific;
using static GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.FramingAssemblyUtils;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.Assembly.Log;

#endregion

namespace GalvoLio.Revit.SmartAssemblies.TMP
{
  /// <summary>
  /// Keeps the document, callbacks and switches for creation runs. Each call to
  /// CreateAssemblyFromElements builds its own groups and transactions, but all calls share the
  /// measure-rule list.
  /// </summary>
  public class AssemblyCreator
  {
    private readonly Document _doc;
    /// <summary>
    /// Called after the views exist, with the configuration, the new instance and the first
    /// sub-component. When it is null, the gravity-point visibility step is skipped as well.
    /// </summary>
    private readonly Action<DefaultWorkShopmanager, AssemblyInstance, Element>? _calculateMassAndInsertGravityPoint;
    /// <summary>
    /// Called with the requested type name when renaming fails. A false result sets the full-cancel
    /// flag, which makes the caller roll back the outer group.
    /// </summary>
    private readonly Func<string, bool>? _funcIfNameExists;
    private readonly bool _createDimensions;
    private readonly bool _createSheet;
    /// <summary>
    /// Used as the name of both transaction groups and of every transaction.
    /// </summary>
    private readonly string _transactionName;
    protected readonly DefaultWorkShopmanager _conf;
    private ISmartDimensionsAvailableParameterFilters _documentParameterProvider;
    /// <summary>
    /// Handed to the AssemblyDimensionManager just before dimensioning. It is loaded in the
    /// constructor and can be replaced through SetAllMeasureRuleConfigs.
    /// </summary>
    private List<MeasureConfiguration> _allMeasureRuleConfigs;
    public AssemblyCreator(Document doc, Action<DefaultWorkShopmanager, AssemblyInstance, Element>? calculateMassAndInsertGravityPoint, Func<string, bool>? funcIfNameExists, bool createDimensions, bool createSheet, string transactionName, DefaultWorkShopmanager conf, ISmartDimensionsAvailableParameterFilters documentParameterProvider)
    {
      _doc = doc;
      _calculateMassAndInsertGravityPoint = calculateMassAndInsertGravityPoint;
      _funcIfNameExists = funcIfNameExists;
      _createDimensions = createDimensions;
      _createSheet = createSheet;
      _transactionName = transactionName;
      _conf = conf;
      _documentParameterProvider = documentParameterProvider;
      _allMeasureRuleConfigs = SmartAssembliesCache.GetAllDimensioningConfigsFullV2(_doc);
    }
    /// <summary>
    /// Takes effect for later creation runs, because the list is passed to the dimension manager
    /// only when dimensions are created.
    /// </summary>
    public void SetAllMeasureRuleConfigs(List<MeasureConfiguration> allMeasureRuleConfigs)
    {
      _allMeasureRuleConfigs = allMeasureRuleConfigs;
    }
    /// <summary>
    /// Returns true when creation was disabled by the rebar parameter check or a name conflict led
    /// to a full cancel. Returns false otherwise, including when the document or element is null.
    /// The out instance stays null if nothing was created.
    /// </summary>
    public bool CreateAssemblyFromElements(Element element, string assemblyName, XYZ transformDirection, out AssemblyInstance instance)
    {
      AssemblyViewConfig config = _conf.AssemblyViewsConfig;
      instance = null;
      bool cancelAllOperation = false;
      if(_doc != null && element != null)
      {
        // An element without a category throws here, before any group has started.
        ElementId categoryId = element.Category.Id;
        TransactionGroup transGroup = new TransactionGroup(_doc, _transactionName);
        // The same object is passed to CreateAndNameAssemblie as the group around creation, then
        // started again here for the view phase.
        TransactionGroup transGroupMain = new TransactionGroup(_doc, _transactionName);
        Transaction tr = new Transaction(_doc, _transactionName);
        // The preprocessor is attached again before each restart, because every Start needs it in
        // place.
        SetAssemblyTransactionPreprocessor(ref tr);
        var createdAssemblies = new List<ElementId>();
        var createdAssemblyInstances = new List<AssemblyInstance>();
        transGroup.Start();
        {
          List<Element> subComponents = new List<Element>();
          bool doFullClean = false;
          try
          {
            try
            {
              // doFullClean is handed over as the full-cancel flag, so a refused name conflict
              // reaches the outer finally.
              if(CreateAndNameAssemblie(element, assemblyName, categoryId, transformDirection, ref instance, config, transGroupMain, createdAssemblies, createdAssemblyInstances, ref subComponents, ref tr, ref doFullClean))
              {
                // Returning here still runs both finally blocks. With no instance the view phase
                // is skipped, and the outer group is assimilated.
                return true;
              }
            }
            catch
            {
            }
            finally
            {
              // Runs only when an instance exists and no full cancel was set. This includes the
              // case where creation threw after the instance was made.
              if(!doFullClean && instance != null)
              {
                transGroupMain.Start();
                try
                {
                  SetAssemblyTransactionPreprocessor(ref tr);
                  tr.Start();
                  try
                  {
                    _doc.Regenerate();
                    // Commits the regeneration together with both groups, so everything up to this
                    // point is permanent before views are built.
                    tr = CommitAndStartTransaction(tr, transGroupMain, transGroup);
                    // Rebuilds the id list from the instance list. If the counts differ, for
                    // example one instance but no id, an AssembliesNotCreated entry is logged and
                    // the run continues.
                    createdAssemblies = AssemblyUtils.GetCreatedAssembliesForViews(createdAssemblyInstances);
                    if(createdAssemblies.Count != createdAssemblyInstances.Count)
                    {
                      AssemblyErrorLoger.Log(ReportItemType.AssembliesNotCreated);
                    }
                    
                    var views = new List<ViewSection>();
                    var sectionsFrontBackViews = new List<ViewSection>();
                    var materialsScheduleViews = new List<ViewSchedule>();
                    var mainCutouts = new List<ViewSchedule>();
                    var viewPlans = new List<ViewSection>();
                    // Returns every created view and fills the section, front/back, material
                    // schedule and cutout lists through ref.
                    List<View> allViews = FrameAssemblyUtilities.CreateAllAssemblyViewsGetDetailSectionA(_doc, createdAssemblies, config, ref views, ref sectionsFrontBackViews, ref materialsScheduleViews, ref mainCutouts);
                    
                    // Commits the created views and restarts the transactions before the mass,
                    // alignment and dimension steps.
                    tr = CommitAndStartTransaction(tr, transGroupMain, transGroup);
                    // First() finds an element here, because CreateAndNameAssemblie only creates
                    // an instance when at least one sub-component was found.
                    _calculateMassAndInsertGravityPoint?.Invoke(_conf, instance, subComponents.First());
                    DocumentRefreshUtils.RegenerateWithRefreshActiveView(_doc);
                    if(_calculateMassAndInsertGravityPoint != null)
                    {
                      instance.SetGravityPointVisibility(config, allViews);
                    }

                    new AlignViewsByTemplateAssembly().Align(allViews, _conf, instance);
                    AssemblyDimensionManager dimensionManager = null;
                    // This whole block runs only when dimensions are requested. It copies template
                    // view parameters, dimensions and tags the views, and then adjusts the
                    // viewers. ExtendCropViews always runs in this block, while shrinking, moving
                    // and spot elevations depend on their own flags.
                    if(_createDimensions)
                    {
                      FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.CopyParametersFromTemplateViewsToCurrentViews(instance, _conf, false, false);
                      dimensionManager = new AssemblyDimensionManager(_documentParameterProvider);
                      // The manager shares the current transaction. No further
                      // CommitAndStartTransaction happens after this point, so that transaction
                      // stays open until the final commit.
                      dimensionManager._tr = tr;
                      // Also returns the framing members of the assembly, which are what get
                      // dimensioned.
                      Element mainElement = AssemblyUtils.GetMainElementOfAssembly(instance, out List<Element> assemblyFraming);
                      dimensionManager.SetAllMeasureRuleConfigs(_allMeasureRuleConfigs);
                      dimensionManager.CreateDimensionsAndTags(_conf, assemblyFraming, mainElement, allViews, instance, true, false);

                      if(config.ShrinkViewers)
                      {
                        new ShirnkViewers(instance).ShrinkExtendViewersToMiddleBetweenAssemblieAndFirstDimension(_doc, allViews, config);
                      }

                      ShirnkExtendViewers.ExtendCropViews(_doc, allViews, config);
                      if(config.MoveSectionsBetweenAssemblieAndFirstDiemnsionInFrontView)
                      {
                        new MoveViewersToMidleBwteenElementAndFirstDimension(_doc, SixBoundingPlanes.GetBoundingPlanesOfAssemblie(instance), config).Move(allViews);
                      }

                      if(config.PlaceSpotDimensionsInFrontView)
                      {
                        new SpotElevationManager(allViews, mainElement).Place();
                      }
                    }
                    // Applies the configured schedule templates and refreshes the data, so the
                    // material schedules show the assembly's current contents.
                    if(materialsScheduleViews != null)
                    {
                      FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplyScheduleTemplates(materialsScheduleViews, config, _doc);
                      materialsScheduleViews.ForEach(x => x.RefreshData());
                    }

                    // Same template and refresh treatment for the cutout schedules.
                    if(mainCutouts != null)
                    {
                      FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplyScheduleTemplates(mainCutouts, config, _doc);
                      mainCutouts.ForEach(x => x.RefreshData());
                    }

                    FramingExtensions4D.Classes.Assembly.Utils.ViewSectionHidingUtils.HideViewsInViews(allViews, config, instance);
                    // Generates images for the rebar among the sub-components, using the view
                    // configuration.
                    new RebarImageService(_doc).GenerateImages(subComponents, config);
                    DocumentRefreshUtils.RegenerateDocument(_doc);
                    try
                    {
                      // The detail-views manager reuses the dimension manager's
                      // CreateDimensionsAndTags as a delegate, so it runs only when dimensions
                      // were created. Its exceptions are swallowed, so the sheet and area steps
                      // still run.
                      if(dimensionManager != null)
                      {
                        var sdc = new SmartAssembliesMultiAssemblyPlusFreeDetailViewsManager(new UIDocument(_doc), instance, _conf, dimensionManager.CreateDimensionsAndTags);
                        sdc.Create();
                      }
                    }
                    catch
                    {
                    }

                    if(_createSheet)
                    {
                      // Places the views on a sheet using the sheet template and the legend view
                      // templates from the configuration.
                      FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplySheetTemplateSmartAssemblies(instance, allViews, _conf, _conf.AssemblyViewsConfig.GetLegendViewsTemplates, false, false);
                    }

                    // Runs last in the transaction, after every view, schedule and sheet step.
                    AssemblyAreaAndGabaritManager.SetAreaAndGabarit(instance);

                  }
                  catch
                  {
                  }
                  finally
                  {
                    try
                    {
                      // An exception in any step above skips the remaining steps and lands here,
                      // so the work done so far is still committed.
                      tr.Commit();
                    }
                    catch
                    {
                    }
                  }
                }
                finally
                {
                  // Folds the view-phase group into the outer group, whatever happened inside.
                  transGroupMain.Assimilate();
                }
              }
            }
          }
          finally
          {
            // On a full cancel, the rollback discards the creation attempt and the method reports
            // true.
            if(!doFullClean)
            {
              transGroup.Assimilate();
            }
            else
            {
              transGroup.RollBack();
              cancelAllOperation = true;
            }
          }
        }
      }
      
      return cancelAllOperation;
    }

    /// <summary>
    /// Returns true only when the rebar parameter check disables creation. A full cancel is
    /// reported through cancelAllOperation instead. The method is virtual, so subclasses can change
    /// how assemblies are created and named.
    /// </summary>
    protected virtual bool CreateAndNameAssemblie(Element mainElement, string assemblyName, ElementId categoryId, XYZ transformDirection, ref AssemblyInstance instance, AssemblyViewConfig assemblyConfig, TransactionGroup trGroup, List<ElementId> createdAssemblies, List<AssemblyInstance> createdAssemblyInstances, ref List<Element> subComponents, ref Transaction tr, ref bool cancelAllOperation)
    {
      bool cancelCurrentAssemblyCreationSettings = false;
      // Must run before collecting the elements, because that call and the disable check read
      // CurrentConfigIsT4R.
      SetT4R();
      subComponents = SmartAssemblyUtils.GetAssemblyElementsForCreateUpdateAssembly(new List<Element>(){mainElement} , GLOBAL_DIMENSION_SETTINGS.CurrentConfigIsT4R, assemblyConfig.IncludeOpeningsToAssembly, assemblyConfig.IncludeInAssembly);
      if(subComponents.Count > 0)
      {
        // Holds a single entry, so the loop runs at most once, and each break ends the whole
        // creation step.
        List<NameElementList> nameList = new List<NameElementList>()
        {
          new NameElementList(assemblyName, subComponents)
        };
        foreach(var item in nameList)
        {
          List<ElementId> ids = GeneralUtils.GetIds(item.Elements);
          if(IsAssemblyCreationionDisabled(item.Elements))
          {
            cancelCurrentAssemblyCreationSettings = true;
            break;
          }

          // The category id -2001336 is always swapped for -2001320 before the naming check.
          if(categoryId.IntOrLong() == -2001336L)
          {
            categoryId = ElementIdWrapper.Create(-2001320L);
          }

          // Tries each element's category in turn until one is a valid naming category for the
          // ids. For example, if the original category fails and element 0's category passes, the
          // next pass breaks. A category taken from the last element is only checked at the if
          // below.
          for(int i = 0; i < item.Elements.Count; i++)
          {
            if(!AssemblyInstance.IsValidNamingCategory(_doc, categoryId, ids))
            {
              try
              {
                categoryId = item.Elements[i].Category.Id;
              }
              catch
              {
              }
            }
            else
            {
              break;
            }
          }

          if(AssemblyInstance.IsValidNamingCategory(_doc, categoryId, ids))
          {
            try
            {
              // When set, the group is rolled back, which undoes the instance created inside it.
              bool rollBackTransForGroup = false;
              trGroup.Start();
              try
              {
                SetAssemblyTransactionPreprocessor(ref tr);
                tr.Start();
                try
                {
                  instance = AssemblyInstance.Create(_doc, ids, categoryId);
                  SetLoging(instance, subComponents);
                  // Reversed front/back views always transform with flipping on. Otherwise the
                  // transform runs unless the origin is kept, with flipping taken from
                  // FlipFrontView together with UseFrontViewFliping.
                  if(_conf.AssemblyViewsConfig.GetReverseFrontBackViews(mainElement))
                  {
                    AssemblyTransformUtils.SetAssemblyTransformSmartAssemblies(instance, transformDirection, mainElement, AssemblyData.IsAssemblyMainElementSlopedStructuralFraming, true);
                  }
                  else if(!_conf.AssemblyViewsConfig.LeaveAssemblyOriginAsItIs)
                  {
                    AssemblyTransformUtils.SetAssemblyTransformSmartAssemblies(instance, transformDirection, mainElement, AssemblyData.IsAssemblyMainElementSlopedStructuralFraming, _conf.AssemblyViewsConfig.FlipFrontView && GLOBAL_DIMENSION_SETTINGS.UseFrontViewFliping(mainElement));
                  }

                  // A null direction is only logged; the transform above has already received it.
                  if(transformDirection == null)
                  {
                    AssemblyErrorLoger.Log(ReportItemType.AssemblyTransformError);
                  }
                }
                finally
                {
                  // Commits even when creation or transform throws. The exception then passes
                  // through the group's finally, which assimilates, and is swallowed by the outer
                  // catch.
                  tr.Commit();
                }

                if(instance != null)
                {
                  var assemblyTypeParametetAssigeable = instance.CanHaveTypeAssigned();
                  createdAssemblies.Add(instance.Id);
                  createdAssemblyInstances.Add(instance);
                  SetAssemblyTransactionPreprocessor(ref tr);
                  tr.Start();
                  try
                  {
                    try
                    {
                      // Renames only when the name is not blank, differs from the current one, the
                      // instance is the only instance of its type, and no other assembly type uses
                      // the name.
                      if(!string.IsNullOrWhiteSpace(item.Name))
                      {
                        if(instance.AssemblyTypeName != item.Name)
                        {
                          if(!AssemblyUtils.HasMoreThanOneAssemblyInstance(instance) && AssemblyUtils.IsAssemblyTypeNameUnocuppied(_doc, item.Name))
                          {
                            instance.AssemblyTypeName = item.Name;
                          }
                        }
                      }
                    }
                    catch(Exception)
                    {
                      // If reading the category throws, break leaves the loop. The transaction is
                      // still committed and the group assimilated.
                      try
                      {
                        var category = instance.Category;
                      }
                      catch
                      {
                        break;
                      }

                      // When the callback returns false, a full cancel is set and the loop ends
                      // without rolling back this group; the caller rolls back the outer group
                      // instead.
                      if(_funcIfNameExists != null)
                      {
                        var replace = _funcIfNameExists(item.Name);
                        if(!replace)
                        {
                          cancelAllOperation = true;
                          break; //Chose to stop creating all assemblies if name conflict occures
                        }
                      }

                      // Reached when there is no callback or it returns true. The group rollback
                      // removes the instance from the document.
                      rollBackTransForGroup = true;
                    }
                  }
                  finally
                  {
                    tr.Commit();
                  }
                }
              }
              finally
              {
                if(!rollBackTransForGroup)
                {
                  trGroup.Assimilate();
                }
                else
                {
                  trGroup.RollBack();
                }
              }
            }
            catch(Exception)
            {
            }
          }
        }
      }

      return cancelCurrentAssemblyCreationSettings;
    }

    /// <summary>
    /// Points the error logger at the new instance, its first sub-component and the configuration
    /// name. Does nothing for a null instance.
    /// </summary>
    protected void SetLoging(AssemblyInstance? instance, List<Element> subComponents)
    {
      if(instance != null)
      {
        AssemblyErrorLoger.InitCurrent(instance, subComponents.First());
        AssemblyErrorLoger.InitCurrentSDCName(_conf.ConfigurationName);
      }
    }

    /// <summary>
    /// Stores whether the current configuration name is the T4R one, read later through
    /// CurrentConfigIsT4R.
    /// </summary>
    protected void SetT4R()
    {
      GLOBAL_DIMENSION_SETTINGS.SetCurrentConfigurationT4R(_conf?.ConfigurationName);
    }
    /// <summary>
    /// Commits the transaction, then the inner and outer groups, and restarts them in the reverse
    /// order with a fresh preprocessor. The order keeps the nesting valid: inner before outer on
    /// commit, outer before inner on start.
    /// </summary>
    private static Transaction CommitAndStartTransaction(Transaction tr, TransactionGroup trGroup, TransactionGroup trMainGroup)
    {
      tr.Commit();
      trGroup.Commit();
      trMainGroup.Commit();
      trMainGroup.Start();
      trGroup.Start();
      SetAssemblyTransactionPreprocessor(ref tr);
      tr.Start();

      return tr;
    }

    /// <summary>
    /// Applies only when the configuration is T4R and parameter checking is on. Any member whose
    /// category id is -2000151 and that has any listed parameter as an instance or type parameter
    /// disables creation. For example, one such member carrying "B_Start" gives true. Exceptions
    /// give false.
    /// </summary>
    public static bool IsAssemblyCreationionDisabled(List<Element> assembyMembers)
    {
      bool disableAssemblyCreation = false;
      try
      {
        if(GLOBAL_DIMENSION_SETTINGS.CurrentConfigIsT4R && GLOBAL_DIMENSION_SETTINGS.CheckParameters)
        {
          var rebarList = assembyMembers.FindAll(x => x.Category.Id.IntOrLong() == -2000151);
          var rebarParameters = new List<string>()
          {
            "B_Start",
            "B_End",
            "Side Offset",
            "Cut_Angle_Start_XY",
            "Cut_Angle_End_XY",
            "Solid Visibility"
          };

          foreach(var rebar in rebarList)
          {
            foreach(var par in rebarParameters)
            {
              if(rebar.GetParameter_InstanceOrType(par) != null)
              {
                disableAssemblyCreation = true;
              }
            }
          }
        }
      }
      catch
      {
      }

      return disableAssemblyCreation;
    }
    /// <summary>
    /// Attaches a new AssemblyFailuresPreprocessor to the transaction and returns it. Callers do
    /// this before every Start.
    /// </summary>
    public static IFailuresPreprocessor SetAssemblyTransactionPreprocessor(ref Transaction tr)
    {
      IFailuresPreprocessor failurePreprocessor = new AssemblyFailuresPreprocessor();
      FailureHandlingUtilities.SetFailureHandling(ref tr, failurePreprocessor);
      return failurePreprocessor;
    }
        /// <summary>
        /// Same as the assembly version, but attaches the disassembly failure preprocessor.
        /// </summary>
        public static IFailuresPreprocessor SetAssemblyDisassembleTransactionPreprocessor(ref Transaction tr)
        {
            IFailuresPreprocessor failurePreprocessor = new AssemblyDisassembleFailuresPreprocessor();
            FailureHandlingUtilities.SetFailureHandling(ref tr, failurePreprocessor);
            return failurePreprocessor;
        }
    }
}
