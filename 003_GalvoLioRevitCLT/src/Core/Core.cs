using System;
using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Licensing;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingDimensioning.Plugin.Starts;

namespace GalvoLio.Revit.CLT.Core;

/// <summary>
/// Opens a CLT menu: only when the CLT licence check passes, as the tools the menus start skip their own checks.
/// A menu that is open already is not opened again.
/// </summary>
public class Core
{
    public UIApplication UiApp;
    public Func<bool> MenuClosed;
    public Func<UIApplication, FramingSettingsPathsInjector, IMovableMenuViewMainVM> CreateMenuView;
    public string Message = "";
    public Result Result = Result.Failed;

    public void Start()
    {
        if (!LicencingValidation.StartIfValid(StartProtected, Licenses.CheckForCLTLicense))
            Message = LicencingValidation.Message;
    }

    public void StartProtected()
    {
        if (MenuClosed())
            new OpenAsyncCollapsableSubView(UiApp).Start(UiApp, CreateMenuView(UiApp, new FramingSettingsPathsInjector()), false);
        Result = Result.Succeeded;
    }

    /// <summary>
    /// Runs a tool of the CLT on the selected elements: behind the CLT licence check unless its caller has passed
    /// it, after the caller's callback; what the tool writes is one undo step, kept only when it succeeds.
    /// </summary>
    public static Result StartTool(UIApplication uiApp, string name, Action calledFromCLT, bool checkForLicence, Func<Document, ICollection<ElementId>, Result> tool)
    {
        var result = Result.Failed;
        Action run = () =>
        {
            calledFromCLT?.Invoke();
            var doc = uiApp.ActiveUIDocument.Document;
            using (var transaction = new Transaction(doc, name))
            {
                transaction.Start();
                result = tool(doc, uiApp.ActiveUIDocument.Selection.GetElementIds());
                if (result == Result.Succeeded)
                    transaction.Commit();
                else
                    transaction.RollBack();
            }
        };
        if (checkForLicence)
            LicencingValidation.StartIfValid(run, Licenses.CheckForCLTLicense);
        else
            run();
        return result;
    }
}
