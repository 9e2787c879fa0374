/*
 * Defines and finds the extensible storage schema that AssemblyViewTypeInfo uses to keep view type
 * data on views, which has one public map field of string keys and string values. GetSchema only
 * looks the schema up and returns null when it is not registered in the session. GetOrCreateSchema
 * builds the schema on first use.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.DB.Structure;
using System;
using Autodesk.Revit.DB.ExtensibleStorage;
using GalvoLio.Revit.Extentions;

using GalvoLio.ElementUtils;

namespace GalvoLio.Revit.SmartAssemblies.TMP
{
    public static class AssemblyViewTypePersistance
    {
        /// <summary>
        /// Lookup is by this GUID, so changing it would leave data already stored on views
        /// unreadable through this class.
        /// </summary>
        private static Guid _schemaGuid = new Guid("CB8935CF-1311-476F-984D-62133C3EAE4B");
        private static string _schemaName = "tools4Revit_AssemblyViewTypeInfo";
        private static string _documentation = "Schema for Assembly View's Type Information.";
        private static string _fieldName = "ViewInfo";

        public static string FieldName
        {
            get
            {
                return _fieldName;
            }
        }

        /// <summary>
        /// Read and write access are both public, so any add-in can read and change the stored map.
        /// </summary>
        private static Schema CreateSchema()
        {
            var schemaBuilder = new SchemaBuilder(_schemaGuid);

            schemaBuilder.SetReadAccessLevel(AccessLevel.Public);
            schemaBuilder.SetWriteAccessLevel(AccessLevel.Public);
            schemaBuilder.SetVendorId("NORSATIA");
            schemaBuilder.SetSchemaName(_schemaName);

            if (_documentation != null)
            {
                schemaBuilder.SetDocumentation(_documentation);
            }

            // The single field is a string-to-string map named by _fieldName, which FieldName
            // exposes to readers.
            var fieldBuilder = schemaBuilder.AddMapField(_fieldName, typeof(string), typeof(string));

            fieldBuilder.SetDocumentation(_documentation);

            var schema = schemaBuilder.Finish();

            return schema;
        }

        /// <summary>
        /// Returns null both when the schema is not registered and when the lookup throws.
        /// </summary>
        public static Schema GetSchema()
        {
            try
            {
                Schema schema = Schema.Lookup(_schemaGuid);

                return schema;

            }
            catch (Exception ex)
            {
            }
            return null;
        }

        public static Schema GetOrCreateSchema()
        {
            try
            {
                Schema schema = Schema.Lookup(_schemaGuid);

                if (schema == null)
                {
                    schema = CreateSchema();
                }

                return schema;

            }
            catch (Exception ex)
            {

            }

            return null;
        }
    }
}
