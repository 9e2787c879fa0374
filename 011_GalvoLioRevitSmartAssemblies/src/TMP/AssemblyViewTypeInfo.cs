/*
 * Stores and reads the assembly view type of a Revit view as XML text under the AssemblyViewType
 * key. The key lives in the string map of the view's extensible storage entity, which uses the
 * schema from AssemblyViewTypePersistance. Writing creates the schema when it is missing, while
 * reading only looks it up, so a view that was never written yields None. Both methods swallow
 * exceptions.
 */
using Autodesk.Revit.DB.ExtensibleStorage;

using GalvoLio.Utilities.SerializationUtils;
using System.Collections.Generic;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;

namespace GalvoLio.Revit.SmartAssemblies.TMP
{


    public static class AssemblyViewTypeInfo
    {
        public static void SetAssemblyViewType(Autodesk.Revit.DB.View view, RevitAssemblyViewType viewType)
        {
            try
            {
                var sch = AssemblyViewTypePersistance.GetOrCreateSchema();

                if (sch != null)
                {
                    var ent = new Autodesk.Revit.DB.ExtensibleStorage.Entity(sch);

                    var e = view.GetEntity(sch);

                    IDictionary<string, string> data = new Dictionary<string, string>();

                    var f = sch.GetField(AssemblyViewTypePersistance.FieldName);

                    // When the view already carries an entity, that entity and its map are reused
                    // so other keys in the map are kept; otherwise a new entity with an empty map
                    // is filled.
                    if (e.IsValid())
                    {
                        ent = e;

                        data = ent.Get<IDictionary<string, string>>(f);
                    }

                    // The key is either overwritten or added, so repeated calls leave a single
                    // value holding the latest view type.
                    if (data.ContainsKey("AssemblyViewType"))
                    {
                        data["AssemblyViewType"] = GalvoLio.Revit.Extentions.Utilities.Serializer.SerializeXml(viewType);
                    }
                    else
                    {
                        data.Add("AssemblyViewType", GalvoLio.Revit.Extentions.Utilities.Serializer.SerializeXml(viewType));
                    }

                    ent.Set<IDictionary<string, string>>(f, data);

                    // SetEntity changes the view, so Revit requires an open transaction here;
                    // without one the exception is swallowed and nothing is stored.
                    view.SetEntity(ent);
                }
            }
            catch { }
        }

        public static RevitAssemblyViewType GetAssemblyViewType(Autodesk.Revit.DB.View view)
        {
            // None is returned when the view is null, the schema is not registered, the view has
            // no valid entity, the key is absent or the stored XML does not deserialize.
            RevitAssemblyViewType res = RevitAssemblyViewType.None;

            try
            {
                if (view != null)
                {
                    {
                        var sch = AssemblyViewTypePersistance.GetSchema();

                        if (sch != null)
                        {
                            var e = view.GetEntity(sch);

                            if (e != null && e.IsValid())
                            {
                                IDictionary<string, string> data = e.Get<IDictionary<string, string>>(AssemblyViewTypePersistance.FieldName);

                                try
                                {
                                    res = (RevitAssemblyViewType)Serializer.DeserializeXml(data["AssemblyViewType"], typeof(RevitAssemblyViewType), true);

                                }
                                catch
                                {

                                }
                            }
                        }
                    }
                }

            }
            catch { }

            return res;
        }
    }
}
