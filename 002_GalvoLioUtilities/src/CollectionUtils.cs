/*
 * Emptiness tests that count a null collection or a null list as empty.
 */
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Utilities
{
	public static class CollectionUtils
	{
		public static bool IsNullOrEmpty<T>(this IEnumerable<T> collection)
		{
			// Any() reads at most one item.
			return collection == null || !collection.Any();
		}

		public static bool IsNullOrEmptyIList(this System.Collections.IList list)
		{
			return list == null || list.Count == 0;
		}
	}
}
