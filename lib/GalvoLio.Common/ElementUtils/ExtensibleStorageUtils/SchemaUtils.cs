using System;
using Autodesk.Revit.DB.ExtensibleStorage;

namespace GalvoLio.ElementUtils.ExtensibleStorageUtils
{
    public static class SchemaUtils
    {
        /// <summary>
        /// The schema of that id, null while no data of it was made or read in this session.
        /// </summary>
        public static Schema GetSchema(Guid schemaGuid)
        {
            return Schema.Lookup(schemaGuid);
        }
    }
}
