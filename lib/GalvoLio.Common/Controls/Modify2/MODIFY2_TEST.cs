using System;
using System.Drawing;
using System.Windows.Forms;
using GalvoLio.Revit.Extentions.Common.Controls.Modify2.Controllers.ModifyModlessFormControls;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// The window of the Modify2 element browser. While it is open it runs the tasks queued on Runner.EnqueueTask:
    /// shown modeless, or modal with ModalFormAsModeless set.
    /// </summary>
    public class MODIFY2_TEST : Form
    {
        /// <summary>
        /// The height the window last closed with; 0 before it was first closed.
        /// </summary>
        public static int height;

        public bool ModalFormAsModeless;
        public ElementBrowserModify2 elementBrowser;
        public Button buttonAdjustView;
        public Button buttonCancel;

        /// <summary>
        /// Lists the elements (again), as the window's Runner collects them.
        /// </summary>
        internal Action LoadData;
        private readonly Timer _timerTasks = new Timer { Interval = 100 };

        public MODIFY2_TEST()
        {
            elementBrowser = new ElementBrowserModify2 { Dock = DockStyle.Fill };
            buttonAdjustView = new Button { Name = "buttonAdjustView", AutoSize = true, Text = Localization.GetString("buttonAdjustView", "Refresh") };
            buttonCancel = new Button { Name = "buttonCancel", AutoSize = true, Text = Localization.GetString("buttonCancel", "Close"), DialogResult = DialogResult.Cancel };
            var flowLayoutPanelButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
            flowLayoutPanelButtons.Controls.Add(buttonCancel);
            flowLayoutPanelButtons.Controls.Add(buttonAdjustView);
            Controls.Add(elementBrowser);
            Controls.Add(flowLayoutPanelButtons);
            CancelButton = buttonCancel;
            Size = new Size(1000, height > 0 ? height : 500);
            StartPosition = FormStartPosition.CenterScreen;
            ShowIcon = false;

            buttonAdjustView.Click += buttonAdjustView_Click;
            Load += (sender, e) => LoadData?.Invoke();
            _timerTasks.Tick += (sender, e) => Runner.ProceedTasks();
            Shown += (sender, e) => _timerTasks.Enabled = ModalFormAsModeless || !Modal;
            FormClosed += (sender, e) =>
            {
                _timerTasks.Dispose();
                height = Height;
            };
        }

        /// <summary>
        /// Lists the elements again; the actions of the window's panels call it when they are done.
        /// </summary>
        public void buttonAdjustView_Click(object sender, EventArgs e)
        {
            LoadData?.Invoke();
        }
    }
}
