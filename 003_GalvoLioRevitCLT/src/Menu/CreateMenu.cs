/*
 * Builds the add-in's ribbon panel: IsOAK compares the configured sub-product folder with the OAK
 * resource to pick the panel name and the set of buttons, and AddButton turns each command type
 * into a large push button with localized text.
 */
using System.Drawing;
using System.Reflection;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Commands;
using GalvoLio.Revit.CLT.Properties;
using GalvoLio.Utilities.AppDomainUtils;
using Tallenex.Mui;

namespace GalvoLio.Revit.CLT.Menu;

public class CreateMenu
{
    /// <summary>
    /// True when the CLT runs as the OAK product (timber framing with trusses): its menus then hold the OAK tools.
    /// </summary>
    public static bool IsOAK()
    {
        // FramingSettingsPathsInjector picks its folders by this same test and then writes this
        // key with the folder it picked.
        return ConfigAppDomain.GetValue("ApplicationData_SubProductG25", "") == ResourcesOAK.ApplicationData_SubProductG25;
    }

    /// <summary>
    /// The CLT's panel: a button for each of its floating menus.
    /// </summary>
    public static void Create(UIControlledApplication application)
    {
        // The panel is named by the same resource the OAK test compares against.
        var panel = application.CreateRibbonPanel(IsOAK() ? ResourcesOAK.ApplicationData_SubProductG25 : Resources.ApplicationData_SubProductG25);
        if (IsOAK())
        {
            // The OAK panel shows five buttons, adding trusses and finishing to the three that the
            // CLT panel shows.
            AddButton(panel, typeof(cCreateFrameMainView), "CreateFrameMainView", ResourcesOAK.cCreateFrameOAKMainView32);
            AddButton(panel, typeof(cTruss), "cTruss", ResourcesOAK.cTruss32);
            AddButton(panel, typeof(cElementsMainView), "cElementsMainView", ResourcesOAK.cElementsOAKMainView32);
            AddButton(panel, typeof(cFinishing), "cFinishing", ResourcesOAK.cFinishing32);
            AddButton(panel, typeof(cDocumentMainView), "cDocumentMainView", ResourcesOAK.cDocumentMainView32);
        }
        else
        {
            AddButton(panel, typeof(cCreateFrameMainView), "CreateFrameMainView", Resources.cCreateFrameMainView32);
            AddButton(panel, typeof(cElementsMainView), "cElementsMainView", Resources.cElementsMainView32);
            AddButton(panel, typeof(cDocumentMainView), "cDocumentMainView", Resources.cDocumentMainView32);
        }
    }

    private static void AddButton(RibbonPanel panel, System.Type command, string text, Image image)
    {
        // The command's full name is both the button's unique name and the class Revit runs from
        // this assembly's file.
        panel.AddItem(new PushButtonData(command.FullName, Localization.GetString(text), Assembly.GetExecutingAssembly().Location, command.FullName)
        {
            LargeImage = image
        });
    }
}
