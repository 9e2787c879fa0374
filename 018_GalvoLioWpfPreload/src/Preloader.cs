using GalvoLio.Wpf.Extensions;
using GalvoLio.Wpf.Styles;
using GalvoLio.Wpf.Controls;
using GalvoLio.Wpf.Common;

using Ac.WpfControls;
using GalvoLio.TreeListViewControl.TreeListViewCustom;
using GalvoLio.HelpWindow.ToolTipModlessWindow;
using Microsoft.Xaml.Behaviors.Media;

namespace GalvoLio.Wpf.Preload
{
// this сборка нужна для предварительной загрузки dll перед запуском Core приложения и до момента открытия окна WPF

    public static class Preloader
    {
        public static void Load()
        {
            
            new GalvoLio.Wpf.Extensions.WpfStylesPreload();
            new GalvoLio.Wpf.Styles.WpfStylesPreload();
            new Controls.Preload();
            new Common.Preload();

            new Ac.WpfControls.IntegerUpDown();
            new TextChangedBehavior();
            new HelpItem();
            new PlaySoundAction();
        }
    }
}
