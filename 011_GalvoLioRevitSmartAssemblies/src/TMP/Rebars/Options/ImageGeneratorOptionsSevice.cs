/*
 * Lets the user edit rebar image options in a modal dialog. It loads the options through
 * RebarImageOptionsProvider, hands that same object to ImageGeneratorOptionsVm as the window's
 * DataContext, and merges the XAML templates into the window's resources. It writes that object
 * back through the provider only when the dialog is confirmed.
 */
using System;
using System.Text;
using System.Windows;
using GalvoLio.Common.UI;
using GalvoLio.Revit.FramingExtensions4D.Classes.Framing.FramingServices.FrameSupport.View;
using GalvoLio.WorkshopDrawings.Image;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Rebars.Options
{
    public class ImageGeneratorOptionsSevice
    {
        public static void ShowConfigurationWindow()
        {
            var optionsProvider = new RebarImageOptionsProvider();
            var window = new TemplateWindowHost { Title = Localization.GetString("cRebarImagesOptions") };

            var options = optionsProvider.Get();
            window.DataContext = new ImageGeneratorOptionsVm(options);
            // The templates are merged into the window's resources before the dialog is shown.
            SetTemplateDictionaries(window);
            window.SizeToContent = SizeToContent.WidthAndHeight;
            window.BindWindowSettingsToFile("RebarImageConfiguration.xml", true, true);


            // ShowDialog returns bool?, and any result other than true skips saving.
            if (window.ShowDialog() == true)
            {
                optionsProvider.Persist(options);
            }
        }

        private static void SetTemplateDictionaries(TemplateWindowHost window)
        {
            var resources = new ResourceDictionary()
            {
                Source = new Uri(
                    @"pack://application:,,,/GalvoLio.Revit.SmartAssemblies;component\TMP\Rebars\Options\Templates.xaml",
                    UriKind.RelativeOrAbsolute)
            };
            window.Resources.MergedDictionaries.Add(resources);
        }
    }
}
