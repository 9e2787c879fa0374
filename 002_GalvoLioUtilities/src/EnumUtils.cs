using System;
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Utilities.EnumUtils
{
	public static class EnumExtensions
	{
		/// <summary>
		/// True when every bit of the flag is set in the value.
		/// </summary>
		public static bool Has<T>(this T value, T flag) where T : Enum
		{
			long f = Convert.ToInt64(flag);
			return (Convert.ToInt64(value) & f) == f;
		}

		/// <summary>
		/// The single-bit flags set in the value.
		/// </summary>
		public static IEnumerable<T> GetIndividualFlags<T>(this T value) where T : Enum
		{
			long v = Convert.ToInt64(value);
			return Enum.GetValues(typeof(T)).Cast<T>().Where(x =>
			{
				long f = Convert.ToInt64(x);
				return f != 0 && (f & (f - 1)) == 0 && (v & f) == f;
			});
		}
	}
}
