/*
 * Reads and writes element parameters by built-in id or by name. A value read is boxed according
 * to the parameter's storage type, and a value written is converted to that type with the
 * invariant culture. The element-level setter finds the parameter and hands it to the
 * parameter-level setter.
 */
using System;
using System.Globalization;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class ParameterUtilsAc
    {
        public static Parameter GetParameter(Element element, BuiltInParameter parameter)
        {
            return element.get_Parameter(parameter);
        }

        public static Parameter GetParameter(Element element, string name)
        {
            return element.LookupParameter(name);
        }

        /// <summary>
        /// The parameter's value as its storage type keeps it; null when the element has no such parameter.
        /// </summary>
        public static object GetParameterValue(Element element, BuiltInParameter parameter)
        {
            Parameter p = element.get_Parameter(parameter);
            if (p == null)
                return null;
            // Integer, Double and ElementId values come back boxed as those types; any other
            // storage type is read with AsString.
            switch (p.StorageType)
            {
                case StorageType.Integer: return p.AsInteger();
                case StorageType.Double: return p.AsDouble();
                case StorageType.ElementId: return p.AsElementId();
                default: return p.AsString();
            }
        }

        /// <summary>
        /// Sets the value, converted to the parameter's storage type.
        /// </summary>
        public static bool SetParameterValue(Parameter parameter, object value)
        {
            switch (parameter.StorageType)
            {
                // Invariant conversion parses "2.5" alike under every locale; Convert.ToInt32
                // rounds 2.5 to 2, and an unconvertible value throws rather than returning false.
                case StorageType.Integer: return parameter.Set(Convert.ToInt32(value, CultureInfo.InvariantCulture));
                case StorageType.Double: return parameter.Set(Convert.ToDouble(value, CultureInfo.InvariantCulture));
                // An ElementId is set as given; any other value is read as the id's number, so
                // 12345 and "12345" both set ElementId 12345.
                case StorageType.ElementId: return parameter.Set(value as ElementId ?? new ElementId(Convert.ToInt64(value, CultureInfo.InvariantCulture)));
                default: return parameter.Set(Convert.ToString(value, CultureInfo.InvariantCulture));
            }
        }

        public static bool SetParameterValue(Element element, BuiltInParameter parameter, object value)
        {
            Parameter p = element.get_Parameter(parameter);
            return p != null && SetParameterValue(p, value);
        }
    }

    public static class ElementParameterExtensions
    {
        public static Parameter GetParameter(this Element element, string name)
        {
            return element.LookupParameter(name);
        }

        public static string GetParameterValueString(this Element element, BuiltInParameter parameter)
        {
            // A missing parameter gives null, which Convert.ToString turns into an empty string; a
            // double 2.5 becomes "2.5".
            return Convert.ToString(ParameterUtilsAc.GetParameterValue(element, parameter), CultureInfo.InvariantCulture);
        }
    }
}
