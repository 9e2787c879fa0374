using System.IO;
using System.Reflection;
using Ac.Products;
using GalvoLio.Revit.MenuBuilder;
using GalvoLio.Revit.SortMark.Properties;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.SortMark
{
    /// <summary>
    /// The package the add-in belongs to: its name and the version of this assembly, and the ribbon tab
    /// its tools go on.
    /// </summary>
    internal static class CurrentPackage
    {
        public static readonly Ac.Products.Package Package = CreatePackage();

        public static readonly InstalledPackage InstalledPackage = new InstalledPackage { Name = "SortMark", Language = ConfigAppDomain.GetDesiredLanguage("en") };

        private static Ac.Products.Package CreatePackage()
        {
            var version = typeof(CurrentPackage).Assembly.GetName().Version;
            var package = new Ac.Products.Package { DisplayName = "SortMark", VersionMinor = version.Minor, VersionBuild = version.Build };
            package.Definition.Id = "GalvoLio.SortMark";
            package.Definition.VersionMajor = version.Major;
            package.Parameters.Add(new ComponentParameter { Key = "RibbonTabName", Value = "GalvoLio" });
            package.Components.Add(CurrentComponent.Component);
            return package;
        }
    }

    /// <summary>
    /// The sort-mark component: its names, its parameters (the short name the update check asks by, and
    /// the help link when it has one) and the library installed beside the add-in.
    /// </summary>
    internal static class CurrentComponent
    {
        public static readonly Component Component = CreateComponent();

        public static readonly InstalledComponent InstalledComponent = new InstalledComponent
        {
            LibraryLocation = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "Library"),
        };

        private static Component CreateComponent()
        {
            var component = new Component { DisplayName = "Sort Mark" };
            component.Definition.Id = "GalvoLio.Revit.SortMark";
            component.Definition.Name = "SortMark";
            component.Parameters.Add(new ComponentParameter { Key = "AppShortName", Value = "SortMark" });
            return component;
        }

        /// <summary>
        /// The main button shows the sort-mark picture, or the update picture when an update is waiting.
        /// </summary>
        public static void SetBitmapForMainButton(DropDownButton button, bool updateRequired)
        {
            button.Image = updateRequired ? Resources.RecommendedUpdate : Resources.icon_32x32_SortMark;
        }
    }
}
