using System.Drawing;
using GalvoLio.Utilities.ColorUtilities;
using Xunit;

namespace GalvoLio.Utilities.Tests
{
	public class ColorRGBTests
	{
		[Theory]
		[InlineData(1.0, 255, 0, 0)]
		[InlineData(1.0 / 3, 0, 255, 0)]
		[InlineData(2.0 / 3, 0, 0, 255)]
		public void HueRunsRoundTheWheel(double hue, int r, int g, int b)
		{
			Color color = ColorRGB.FromHSL(hue, 1, 0.5);
			Assert.Equal(Color.FromArgb(255, r, g, b), color);
		}

		[Fact]
		public void ColorReadsBackAsHueSaturationLightness()
		{
			var rgb = (ColorRGB)Color.FromArgb(0, 128, 255);
			Assert.Equal(210.0 / 360, rgb.H, 3);
			Assert.Equal(1.0, rgb.S, 3);
			Assert.Equal(0.5, rgb.L, 2);
		}
	}
}
