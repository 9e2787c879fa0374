/*
 * IsEmpty calls Any, so it reads at most one element; a null sequence throws
 * ArgumentNullException.
 */
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.CollectionExtensions
{
    public static class EnumerableExtensions
    {
        public static bool IsEmpty<T>(this IEnumerable<T> collection)
        {
            return !collection.Any();
        }
    }
}
