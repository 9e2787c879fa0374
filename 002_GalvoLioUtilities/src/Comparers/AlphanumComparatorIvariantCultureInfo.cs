/*
 * Orders any values by their text, cutting both texts into alternating runs of digits and
 * non-digits and comparing runs at the same position until one differs.
 */
using System.Collections.Generic;
using System.Globalization;

namespace GalvoLio.Utilities.Comparers
{
	/// <summary>
	/// Orders texts as people read them: the runs of digits by their number ("A2" before "A10"), the rest by the invariant culture.
	/// </summary>
	public class AlphanumComparatorIvariantCultureInfo<T> : IComparer<T>
	{
		public int Compare(T x, T y)
		{
			string a = x?.ToString() ?? "";
			string b = y?.ToString() ?? "";
			int i = 0, j = 0;
			while (i < a.Length && j < b.Length)
			{
				string partA = NextPart(a, ref i);
				string partB = NextPart(b, ref j);
				int result;
				if (char.IsDigit(partA[0]) && char.IsDigit(partB[0]))
				{
					string numberA = partA.TrimStart('0'), numberB = partB.TrimStart('0');
					// With leading zeros dropped, the longer run is the larger number; runs of
					// equal length compare digit by digit, so "007" ties with "7".
					result = numberA.Length != numberB.Length ? numberA.Length.CompareTo(numberB.Length) : string.CompareOrdinal(numberA, numberB);
				}
				else
				{
					result = string.Compare(partA, partB, CultureInfo.InvariantCulture, CompareOptions.None);
				}
				if (result != 0)
					return result;
			}
			// Every compared run matched, so the text with more left over sorts later: "A" comes
			// before "A1".
			return (a.Length - i).CompareTo(b.Length - j);
		}

		private static string NextPart(string text, ref int index)
		{
			int start = index;
			bool digits = char.IsDigit(text[index]);
			while (index < text.Length && char.IsDigit(text[index]) == digits)
				index++;
			return text.Substring(start, index - start);
		}
	}
}
