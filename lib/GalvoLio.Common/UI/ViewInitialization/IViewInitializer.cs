using System.Windows;

namespace GalvoLio.Common.UI.ViewInitialization
{
    /// <summary>
    /// Prepares a window (owner, position, settings) before it is shown.
    /// </summary>
    public interface IViewInitializer
    {
        void InitializeView(Window window);
    }
}

namespace GalvoLio.Common.UI.ViewInitialization.ViewInitiliazers
{
    /// <summary>
    /// Leaves the window as it is.
    /// </summary>
    public class EmptyViewInitializer : IViewInitializer
    {
        public void InitializeView(Window window)
        {
        }
    }
}
