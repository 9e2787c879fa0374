using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.Revit.CLT.Menu;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels;
using GalvoLio.Utilities.AppDomainUtils;
using Tallenex.Mui;

namespace GalvoLio.Revit.CLT.Tests;

/// <summary>
/// The CLT's sample model in the Revit stand-in, and its menus as their windows run them.
/// </summary>
internal static class Model
{
    /// <summary>
    /// Opens the sample with the CLT running as the CLT product, or as the OAK product.
    /// </summary>
    public static UIApplication Open(bool oak = false)
    {
        ConfigAppDomain.SetValue("ApplicationData_SubProductG25", oak ? "OAK" : "CLT");
        var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
        uiApp.OpenAndActivateDocument(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CLT.xml"));
        return uiApp;
    }

    public static Document Doc(this UIApplication uiApp) => uiApp.ActiveUIDocument.Document;

    public static Element Get(this UIApplication uiApp, long id) => uiApp.Doc().GetElement(new ElementId(id));

    public static void Select(this UIApplication uiApp, params long[] ids) =>
        uiApp.ActiveUIDocument.Selection.SetElementIds(ids.Select(x => new ElementId(x)).ToList());

    public static void Pick(this UIApplication uiApp, string answer) => uiApp.ActiveUIDocument.Selection.QueuePick(answer);

    /// <summary>
    /// The CLT's text of the key.
    /// </summary>
    public static string Text(string key) => Localization.GetString(typeof(CreateMenu).Assembly, key, key);

    /// <summary>
    /// The texts of the menu's buttons; its window is closed then.
    /// </summary>
    public static List<string> Texts(IMovableMenuViewMainVM menu)
    {
        var texts = menu.CreateTaskActions().Select(x => x.Text).ToList();
        ((IDisposable)menu).Dispose();
        return texts;
    }

    /// <summary>
    /// Clicks the menu's button of that text (the window's command hands its tool to the menu's executor), then
    /// closes the menu's window.
    /// </summary>
    public static void Click(this UIApplication uiApp, IMovableMenuViewMainVM menu, string key)
    {
        var window = new AsyncMainViewModel(menu.CreateTaskActions(), new ActionExecutor(uiApp).Execute);
        window.RunTaskAction.Execute(window.TaskActions.Single(x => x.Text == Text(key)));
        ((IDisposable)menu).Dispose();
    }
}
