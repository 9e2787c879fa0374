/*
 * Hosts the async main view model in a window that collapses to a narrow strip and expands back to
 * its natural width. When the Win32 handle exists, it asks the Desktop Window Manager for square
 * corners and hides the minimize and maximize buttons. The first size change with a non-zero
 * previous width records the laid-out width as the expanded width, switches to height-only sizing
 * and pins Width. If a collapsed start was requested, it is applied at that point. The templated
 * collapse button toggles the width, swaps the arrow icon resource and clears or restores the
 * title.
 */
using Tallenex.Mui.Utils;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels;
using GalvoLio.Wpf.Extensions;
using GalvoLio.Wpf.Styles.Controls;
using System;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Interop;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
	public partial class CollapsableAsyncMainView : Window
	{
		/// <summary>
		/// The caller passes the preference by reference with a size of sizeof(int), which matches
		/// this int-backed enum.
		/// </summary>
		[DllImport("dwmapi.dll")]
		private static extern int DwmSetWindowAttribute(
			IntPtr hwnd,
			int attr,
			ref DwmWindowCornerPreference data,
			int dataSize);

		private enum DwmWindowCornerPreference
		{
			DWMWCP_DEFAULT = 0,
			DWMWCP_DONOTROUND = 1,
			DWMWCP_ROUND = 2,
			DWMWCP_ROUNDSMALL = 3
		}
        #region Private Fileds
        /// <summary>
        /// Zero means not captured yet; OnWindowSizeChanged sets it once and expanding restores it.
        /// </summary>
        private double _widthOnStart;
		/// <summary>
		/// Width in device-independent units used while collapsed.
		/// </summary>
		private double _widthCollapsed = 59;
        /// <summary>
        /// Lets a collapse requested before the start width is known be reapplied once that width
        /// is captured, then cleared.
        /// </summary>
        private bool _startCollapsed;
		/// <summary>
		/// Restored as the window title on expand; may be null when the constructor gets no title.
		/// </summary>
		private string _title = string.Empty;
		#endregion
        #region Constructors
        public CollapsableAsyncMainView(AsyncMainViewModel viewModel, string title = null)
		{
			_title = title;
			GalvoLio.Wpf.Preload.Preloader.Load();
			InitializeComponent();
			DataContext = viewModel;
			SizeChanged += OnWindowSizeChanged;
			SourceInitialized += OnSourceInitialized;
		}
        #endregion

        /// <summary>
        /// SourceInitialized is the first point where WindowInteropHelper returns a real handle for
        /// the DWM call.
        /// </summary>
        private void OnSourceInitialized(object sender, EventArgs e)
		{
			IntPtr handle = new WindowInteropHelper(this).Handle;
			SetWindowSharpCorners(handle);

		}
		private void SetWindowSharpCorners(IntPtr hwnd)
		{
			DwmWindowCornerPreference attrValue = DwmWindowCornerPreference.DWMWCP_DONOTROUND;

			DwmSetWindowAttribute(
				hwnd,
				(int)DwmWindowAttribute.DWMWA_WINDOW_CORNER_PREFERENCE,
				ref attrValue,
				sizeof(int));
		}
        /// <summary>
        /// Closes the window whose template contains the button, not a window found by name.
        /// </summary>
        private void OnCloseClick(object sender, RoutedEventArgs e)
        {
			((Button)sender).TemplatedParent.ForceAs<Window>().Close();
        }

        #region Methods
        /// <summary>
        /// Example: the first pass has previous width 0 and is skipped; the next, 0→420 or 420→430,
        /// stores the new width (420 or 430), fixes Width there and leaves only Height to content,
        /// so later toggles set Width explicitly.
        /// </summary>
        protected void OnWindowSizeChanged(object sender, SizeChangedEventArgs e)
		{
			var currentWidth = e.NewSize.Width;
			var lastWidth = e.PreviousSize.Width;

			if (_widthOnStart == 0 && lastWidth != 0)
			{
				_widthOnStart = currentWidth;
				SizeToContent = SizeToContent.Height;
				Width = currentWidth;

				if (_startCollapsed)
				{
					SetStartAsCollapsed();
					_startCollapsed = false;
				}
			}
		}
		public override void OnApplyTemplate()
		{
			var button = GetTemplateChild("btnCollapse");

			if(button != null)
			{
				((Button)button).Click += btnCollapseClick;
			}
			base.OnApplyTemplate();
		}
		/// <summary>
		/// Sets Width at once, and the flag makes OnWindowSizeChanged collapse again after it
		/// captures the expanded width.
		/// </summary>
		public void SetStartAsCollapsed()
		{
			_startCollapsed = true;
			var button = GetTemplateChild("btnCollapse");
            Width = _widthCollapsed;
			if (button != null)
			{
				(((Button)button).Content as XamlImage).SetResourceReference(TemplateProperty, "Icon_ArrowsRight");
			}
		}
		public bool IsCollapsed()
		{
			// Allows under one unit of difference instead of requiring an exact match.
			return Math.Abs(Width - _widthCollapsed) < 1;
		}
		#endregion
		#region Events
		private void btnCollapseClick(object sender, RoutedEventArgs e)
		{
			// Exact comparison: only a width equal to _widthCollapsed expands, and any other width
			// collapses.
			if(Width == _widthCollapsed)
			{
				Width = _widthOnStart;
				(((Button)sender).Content as XamlImage).SetResourceReference(TemplateProperty, "Icon_ArrowsLeft");
				Title = _title;
			}
			else
			{
				Width = _widthCollapsed;
				(((Button)sender).Content as XamlImage).SetResourceReference(TemplateProperty, "Icon_ArrowsRight");
				Title = "";
			}
		}
        #endregion

        /// <summary>
        /// Runs with the SourceInitialized handler, so corner preference and button hiding both
        /// apply once the handle exists.
        /// </summary>
        protected override void OnSourceInitialized(EventArgs e)
        {
            base.OnSourceInitialized(e);
            this.HideMinimizeAndMaximizeButtons();
        }
    }
}
