/*
 * Builds the sheet manager form in code. An element browser fills the form, and a right-to-left
 * button row at the bottom holds Close. The sheets are collected when the form is constructed and
 * loaded into the browser on Load.
 */
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Global;
using GalvoLio.Revit.Extentions.Common.Controls;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartSheets.Forms;

/// <summary>
/// The sheet manager: the sheets of the model in an element browser with the sheet buttons. Its buttons set
/// ExitCode and close it; its caller shows it again on Reset.
/// </summary>
public class FormManageSheeets : Form
{
    /// <summary>
    /// Stays Cancel unless set before the form closes; Core.ManageSheets reopens the form only when
    /// it reads Reset.
    /// </summary>
    public FormExitCodes ExitCode = FormExitCodes.Cancel;
    public ElementBrowserSS elementBrowser;

    public FormManageSheeets(UIApplication uiApp)
    {
        elementBrowser = new ElementBrowserSS { Dock = DockStyle.Fill, uiApp = uiApp };
        var buttonClose = new Button { Name = "btn_Close", AutoSize = true, Text = Localization.GetString("btn_Close"), DialogResult = DialogResult.Cancel };
        var flowLayoutPanelButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
        flowLayoutPanelButtons.Controls.Add(buttonClose);
        // The Fill control is added before the bottom panel, so the panel is docked first and the
        // browser takes the remaining space.
        Controls.Add(elementBrowser);
        Controls.Add(flowLayoutPanelButtons);
        // Esc and the Close button both close the dialog with DialogResult.Cancel.
        CancelButton = buttonClose;
        Name = "FormManageSheeets";
        Text = Localization.GetString("miManageSheets");
        Size = new System.Drawing.Size(1100, 550);
        StartPosition = FormStartPosition.CenterScreen;
        ShowIcon = false;

        elementBrowser.AddGridMenuItems();
        var sheets = CollectorUtils.GetElementsOfClass(uiApp.ActiveUIDocument.Document, typeof(ViewSheet)).Select(e => new ElementInfoCS(e)).ToList();
        // Filling waits for Load so that it runs when ShowDialog shows the form, using the sheet
        // list captured when the form was constructed.
        Load += (sender, e) => elementBrowser.FillData(sheets, new ElementInfoControler4SelectedParameters());
    }
}
