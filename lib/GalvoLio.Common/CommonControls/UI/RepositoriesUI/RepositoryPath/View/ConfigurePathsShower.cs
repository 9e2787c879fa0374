/*
 * Builds the location dialog in code behind a fluent builder. The Set methods keep the labels,
 * title, header and help link here and pass the personal, company and repository paths to an inner
 * ConfigurePathsController, so all of them must be called before ShowDialog. ShowDialog loads the
 * saved settings, adds one row per location (a radio button, a path box, and a browse button for
 * the two editable ones), checks the saved location, and on OK writes the choice and both folders
 * back through the controller. Cancel leaves the settings file as it was.
 */
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using GalvoLio.Utilities.WebUtils;
using Tallenex.Mui;

namespace GalvoLio.CommonControls.UI.RepositoriesUI.RepositoryPath.View
{
    /// <summary>
    /// The dialog in which the user chooses where a tool keeps its files: the personal location, or a
    /// company or shared folder. The choice is kept by a ConfigurePathsController.
    /// </summary>
    public class ConfigurePathsShower
    {
        /// <summary>
        /// Each shower owns its own controller; only the path setters reach it, the label and title
        /// setters stay in the fields below.
        /// </summary>
        private readonly ConfigurePathsController _controller = ConfigurePathsController.Create();
        private string _helpUrl;
        private string _title = "Configure paths";
        private string _header = "";
        /// <summary>
        /// Hides the personal path box only; its radio button is still shown and can be chosen.
        /// </summary>
        private bool _collapsedPersonalPath;
        private string _personalLabel = "Personal";
        private string _companyLabel = "Company";
        private string _sharedLabel = "Shared";

        public ConfigurePathsShower SetHelpUrl(string url)
        {
            _helpUrl = url;
            return this;
        }

        public ConfigurePathsShower SetInitialPersonalPath(string path)
        {
            _controller.SetInitialPersonalPath(path);
            return this;
        }

        public ConfigurePathsShower SetInitialCompanyPath(string path)
        {
            _controller.SetInitialCompanyPath(path);
            return this;
        }

        /// <summary>
        /// The personal location is offered without its folder, which the user can't change.
        /// </summary>
        public ConfigurePathsShower SetCollapsedPersonalPath()
        {
            _collapsedPersonalPath = true;
            return this;
        }

        public ConfigurePathsShower SetRepositoryFullPath(string path)
        {
            _controller.SetRepositoryFullPath(path);
            return this;
        }

        public ConfigurePathsShower SetPersonalPathItemLabel(string label)
        {
            _personalLabel = label;
            return this;
        }

        public ConfigurePathsShower SetCompanyPathItemLabel(string label)
        {
            _companyLabel = label;
            return this;
        }

        public ConfigurePathsShower SetSharedPathItemLabel(string label)
        {
            _sharedLabel = label;
            return this;
        }

        public ConfigurePathsShower SetTitle(string title)
        {
            _title = title;
            return this;
        }

        public ConfigurePathsShower SetMainOuterGroupBoxHeader(string header)
        {
            _header = header;
            return this;
        }

        /// <summary>
        /// Shows the dialog; OK keeps the chosen location.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool ShowDialog()
        {
            // Load puts the initial company path in when the saved one is empty, so a first run
            // shows that folder.
            var settings = _controller.Load();
            using (var form = new Form { Name = "ConfigurePaths", Text = _title, Width = 560, Height = 230, StartPosition = FormStartPosition.CenterScreen, MinimizeBox = false, MaximizeBox = false, ShowInTaskbar = false })
            {
                // The radio button column sizes to its label, the path box takes the rest, and the
                // third column holds the browse button or a filler.
                var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 3 };
                table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
                table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
                table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
                // The personal row is read-only and shows PersonalPath, the given folder or the
                // tool's application data folder; its text is never saved.
                var personal = AddRow(table, "Personal", _personalLabel, _controller.PersonalPath, false);
                personal.Path.Visible = !_collapsedPersonalPath;
                var company = AddRow(table, "Company", _companyLabel, settings.CompanyPath, true);
                var shared = AddRow(table, "Shared", _sharedLabel, settings.SharedPath, true);
                // ActiveLocation holds one value, so one radio is checked; radios in one container
                // also uncheck each other when the user picks.
                personal.Option.Checked = settings.ActiveLocation == PathLocation.Personal;
                company.Option.Checked = settings.ActiveLocation == PathLocation.Company;
                shared.Option.Checked = settings.ActiveLocation == PathLocation.Shared;

                var group = new GroupBox { Name = "groupBoxLocation", Text = _header, Dock = DockStyle.Fill };
                group.Controls.Add(table);
                var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
                var cancel = new Button { Name = "buttonCancel", Text = "Cancel", DialogResult = DialogResult.Cancel };
                var ok = new Button { Name = "buttonOk", Text = "OK", DialogResult = DialogResult.OK };
                // Help is shown only when a URL was given.
                var help = new Button { Name = "buttonHelp", Text = "Help", Visible = !string.IsNullOrEmpty(_helpUrl) };
                help.Click += (sender, args) => HttpLinkLauncher.OpenLink(_helpUrl);
                // With right-to-left flow Cancel sits at the right, OK beside it, Help leftmost.
                buttons.Controls.AddRange(new Control[] { cancel, ok, help });
                form.Controls.Add(group);
                form.Controls.Add(buttons);
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                // Texts are localized against the assembly that called ShowDialog, which
                // NoInlining keeps correct.
                Localization.SetControlsText(form, Assembly.GetCallingAssembly());

                if (form.ShowDialog() != DialogResult.OK)
                    return false;
                // Company is tested first, then shared; personal is what remains when neither is
                // checked.
                settings.ActiveLocation = company.Option.Checked ? PathLocation.Company : shared.Option.Checked ? PathLocation.Shared : PathLocation.Personal;
                // Both folder texts are saved even when their location is not the active one, so a
                // shared folder typed in stays kept while company is chosen; an emptied company
                // box is filled again from the initial company path at the next Load.
                settings.CompanyPath = company.Path.Text;
                settings.SharedPath = shared.Path.Text;
                _controller.Save(settings);
                return true;
            }
        }

        /// <summary>
        /// Returns the row's radio button and path box; the name suffix gives control names such as
        /// radioButtonCompany and textBoxCompany.
        /// </summary>
        private static (RadioButton Option, TextBox Path) AddRow(TableLayoutPanel table, string name, string label, string path, bool editable)
        {
            var option = new RadioButton { Name = "radioButton" + name, Text = label, AutoSize = true };
            // A null path is shown as an empty box.
            var text = new TextBox { Name = "textBox" + name, Text = path ?? "", ReadOnly = !editable, Dock = DockStyle.Fill };
            table.Controls.Add(option);
            table.Controls.Add(text);
            if (editable)
            {
                var browse = new Button { Name = "buttonBrowse" + name, Text = "...", Width = 30 };
                browse.Click += (sender, args) =>
                {
                    // The folder dialog opens at the box's current folder; closing it without OK
                    // leaves the text unchanged.
                    using (var dialog = new FolderBrowserDialog { SelectedPath = text.Text })
                    {
                        if (dialog.ShowDialog() == DialogResult.OK)
                            text.Text = dialog.SelectedPath;
                    }
                };
                table.Controls.Add(browse);
            }
            else
            {
                // The empty label fills the third cell, so the next row's radio button starts in
                // the first column again.
                table.Controls.Add(new Label());
            }
            return (option, text);
        }
    }
}
