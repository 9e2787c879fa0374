using System;

namespace GalvoLio.WorkshopDrawings.Image
{
    /// <summary>
    /// How the pictures of bent rebars placed in assembly views are drawn.
    /// </summary>
    [Serializable]
    public class ImageGeneratorOptions
    {
        public bool GenerateImages { get; set; } = true;

        /// <summary>
        /// The picture's size in pixels.
        /// </summary>
        public int Width { get; set; } = 300;
        public int Height { get; set; } = 200;

        public float LineWidth { get; set; } = 3;

        /// <summary>
        /// Writes each straight segment's length beside it.
        /// </summary>
        public bool ShowSegmentLengths { get; set; } = true;
    }
}
