/*
 * Sorts family instances into a dictionary keyed by their type (Symbol) id. Within each bucket,
 * the instances keep their input order.
 */
using Autodesk.Revit.DB;
using GalvoLio.Utilities.Extensions;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem
{
    public class Utils
    {
        public static Dictionary<long, List<FamilyInstance>> SortByFamily(List<FamilyInstance> castInElements, bool groupByFamily)
        {
            Dictionary<long, List<FamilyInstance>> singleFramings = new Dictionary<long, List<FamilyInstance>>();
            try
            {
                foreach (FamilyInstance familyInstance in castInElements)
                {
                    long key = familyInstance.Symbol.Id.IntOrLong();
                    if (!groupByFamily)
                    {
                        // Without grouping, every instance goes under key 0, so the dictionary
                        // holds one list.
                        key = 0;
                    }
                    if (singleFramings.ContainsKey(key))
                    {
                        singleFramings[key].Add(familyInstance);
                    }
                    else
                    {
                        singleFramings.Add(key, new List<FamilyInstance>() { familyInstance });
                    }
                }
            }
            catch
            {
            }
            // If an exception is thrown, for example by a null instance, the loop stops and the
            // buckets filled so far are returned.
            return singleFramings;
        }
    }
}
