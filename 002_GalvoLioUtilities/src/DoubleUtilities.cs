/*
 * Tolerance-based tests on doubles: two values count as equal, or one as zero, when they are
 * strictly closer than 1e-9 by default.
 */
using System;

namespace GalvoLio.Utilities
{
	public static class DoubleUtilities
	{
		public const double Tolerance = 1e-9;

		public static bool IsDoublesEqual(double a, double b, double tolerance = Tolerance)
		{
			return Math.Abs(a - b) < tolerance;
		}

		public static bool IsZero(double value, double tolerance = Tolerance)
		{
			return Math.Abs(value) < tolerance;
		}
	}
}
