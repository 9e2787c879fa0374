/*
 * Returns the element whose selected key is largest by folding the sequence left to right with
 * Aggregate, which throws on an empty sequence.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Revit.SmartDetails.Extensions
{
    public static class EnumerableExtensions
    {
        public static T GetMax<T, TCompare>(this IEnumerable<T> sequence, Func<T, TCompare> comparer) where TCompare : IComparable<TCompare>
        {
            return sequence.Aggregate((i1, i2) =>
             {
                 // Ties keep the running winner, so for keys 3, 5, 5 the first element with key 5
                 // is returned.
                 if (comparer(i1).CompareTo(comparer(i2)) >= 0)
                 {
                     return i1;
                 }
                 return i2;
             });
        }
    }
}
