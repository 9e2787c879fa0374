/*
 * Wraps an ImageGeneratorOptions object for binding. Each property reads and writes the wrapped
 * options directly, so there is no copy to save back, and each setter raises PropertyChanged with
 * its own name.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;
using GalvoLio.WorkshopDrawings.Image;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Framing.FramingServices.FrameSupport.View
{
    /// <summary>
    /// The rebar image options as their window edits them; edits go straight into the options.
    /// </summary>
    public class ImageGeneratorOptionsVm : INotifyPropertyChanged
    {
        /// <summary>
        /// This is the caller's object: edits here show there at once, while changes made directly
        /// on it raise no event here.
        /// </summary>
        private readonly ImageGeneratorOptions _options;

        public ImageGeneratorOptionsVm(ImageGeneratorOptions options)
        {
            _options = options;
        }

        public event PropertyChangedEventHandler PropertyChanged;

        public bool GenerateImages
        {
            get => _options.GenerateImages;
            set { _options.GenerateImages = value; Changed(); }
        }

        public int Width
        {
            get => _options.Width;
            set { _options.Width = value; Changed(); }
        }

        public int Height
        {
            get => _options.Height;
            set { _options.Height = value; Changed(); }
        }

        public float LineWidth
        {
            get => _options.LineWidth;
            set { _options.LineWidth = value; Changed(); }
        }

        public bool ShowSegmentLengths
        {
            get => _options.ShowSegmentLengths;
            set { _options.ShowSegmentLengths = value; Changed(); }
        }

        /// <summary>
        /// CallerMemberName supplies the calling property's name, such as "Width" from the Width
        /// setter. The event fires even when the value is unchanged.
        /// </summary>
        private void Changed([CallerMemberName] string propertyName = null)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
