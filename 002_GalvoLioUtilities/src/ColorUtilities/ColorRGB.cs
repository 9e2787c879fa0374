/*
 * Holds a color as four mutable bytes, converts it to and from System.Drawing.Color, and builds
 * colors from hue, saturation and lightness given as fractions from 0 to 1. The H, S and L
 * properties go the other way: they convert to Color and read its hue, saturation and brightness.
 */
using System;
using System.Drawing;

namespace GalvoLio.Utilities.ColorUtilities
{
    public class ColorRGB
    {
        public byte R;
        public byte G;
        public byte B;
        public byte A;

        /// <summary>
        /// Starts as opaque white.
        /// </summary>
        public ColorRGB()
        {
            this.R = 255;
            this.G = 255;
            this.B = 255;
            this.A = 255;
        }

        public ColorRGB(Color value)
        {
            this.R = value.R;
            this.G = value.G;
            this.B = value.B;
            this.A = value.A;
        }

        public static implicit operator Color(ColorRGB rgb)
        {
            Color c = Color.FromArgb(rgb.A, rgb.R, rgb.G, rgb.B);
            return c;
        }
        public static explicit operator ColorRGB(Color c)
        {
            return new ColorRGB(c);
        }

        /// <summary>
        /// Converts HSL to RGB with Alpha = 1 (Full Display)
        /// </summary>
        /// <param name="H">0-1</param>
        /// <param name="S">0-1</param>
        /// <param name="L">0-1</param>
        /// <returns></returns>
        static public ColorRGB FromHSL(Double H, Double S, Double L)
        {
            return FromHSLA(H, S, L, 1);
        }

        /// <summary>
        /// Converts HSLA to RGB Color Space and Preserves Alpha
        /// </summary>
        /// <param name="H">0-1</param>
        /// <param name="S">0-1</param>
        /// <param name="L">0-1</param>
        /// <param name="A">0-1 Sets Alpha Value</param>
        /// <returns></returns>
        static public ColorRGB FromHSLA(Double H, Double S, Double L, Double A)
        {
            // Only alpha above 1 is clamped. Inputs that push a scaled, rounded channel outside
            // 0–255 make Convert.ToByte throw OverflowException.
            if (A > 1.0) A = 1.0;

            Double v;
            Double r, g, b;


            r = L;   // default to gray
            g = L;
            b = L;
            // v is the largest channel and m, below, the smallest; when v is 0, as for L = 0, all
            // channels stay at L, which is black.
            v = (L <= 0.5) ? (L * (1.0 + S)) : (L + S - L * S);

            if (v > 0)
            {
                Double m;
                Double sv;
                int sextant;
                Double fract, vsf, mid1, mid2;

                m = L + L - v;
                sv = (v - m) / v;
                // Scaling by 6 picks one of six hue sectors, and the modulo wraps H = 1 back to
                // sector 0. For H = 0, S = 1, L = 0.5: v = 1, m = 0, sextant 0, fract 0, so r = 1,
                // g = 0, b = 0 (pure red). H = 1/3 lands in sector 2 and gives pure green. A
                // negative H leaves a negative remainder that matches no case, so the gray default
                // stays.
                H = (H * 6.0) % 6.0;
                sextant = (int)H;
                fract = H - sextant;
                vsf = v * sv * fract;
                mid1 = m + vsf;
                mid2 = v - vsf;
                switch (sextant)
                {
                    case 0:
                        r = v;
                        g = mid1;
                        b = m;
                        break;
                    case 1:
                        r = mid2;
                        g = v;
                        b = m;
                        break;
                    case 2:
                        r = m;
                        g = v;
                        b = mid1;
                        break;
                    case 3:
                        r = m;
                        g = mid2;
                        b = v;
                        break;
                    case 4:
                        r = mid1;
                        g = m;
                        b = v;
                        break;
                    case 5:
                        r = v;
                        g = m;
                        b = mid2;
                        break;
                }
            }

            // Convert.ToByte rounds to the nearest whole number, with halves going to even, so A =
            // 0.5 gives 127.5 and then 128.
            ColorRGB rgb = new ColorRGB()
            {
                R = Convert.ToByte(r * 255.0f),
                G = Convert.ToByte(g * 255.0f),
                B = Convert.ToByte(b * 255.0f),
                A = Convert.ToByte(A * 255)
            };
            return rgb;
        }


        /// <summary>
        /// Hue (0-1)
        /// </summary>
        public float H
        {
            // GetHue returns degrees from 0 to 360, so dividing by 360 brings it into 0–1.
            get { return ((Color)this).GetHue()/360; }
        }

        /// <summary>
        /// Saturation (0-1)
        /// </summary>
        public float S
        {
            get { return ((Color)this).GetSaturation(); }
        }

        /// <summary>
        /// Lightness (0-1)
        /// </summary>
        public float L
        {
            // GetBrightness is the HSL lightness, (max + min) / 2 of the channels, which matches
            // the L used by FromHSLA.
            get { return ((Color)this).GetBrightness(); }
        }
    }
}
