using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.Global;
using GalvoLio.Revit.Extentions.Common.Interfaces;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// An element browser on the given elements, with the controls its controller adds. The controller's actions
    /// set ExitCode and close the window; the caller acts on the code (Cancel when the window was just closed).
    /// </summary>
    public class FormModifyElementsGroupingByParameters : Form
    {
        public FormExitCodes ExitCode = FormExitCodes.Cancel;
        public ElementBrowser elementBrowser;

        public FormModifyElementsGroupingByParameters(UIApplication uiApp, ElementInfoControler4SelectedParameters controller, IEnumerable<Element> elements)
        {
            elementBrowser = new ElementBrowser { Dock = DockStyle.Fill, uiApp = uiApp };
            var buttonClose = new Button { Name = "buttonClose", AutoSize = true, Text = Localization.GetString("buttonCancel", "Close"), DialogResult = DialogResult.Cancel };
            var flowLayoutPanelButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
            flowLayoutPanelButtons.Controls.Add(buttonClose);
            Controls.Add(elementBrowser);
            Controls.Add(flowLayoutPanelButtons);
            CancelButton = buttonClose;
            Size = new Size(1100, 550);
            StartPosition = FormStartPosition.CenterScreen;
            ShowIcon = false;

            (controller as IFormModifyElementsGroupingByParametersController)?.InitController(ref elementBrowser);
            List<ElementInfoCS> elementInfos = elements.Select(x => new ElementInfoCS(x)).ToList();
            Load += (sender, e) => elementBrowser.FillData(elementInfos, controller);
        }
    }
}
