using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class ElementExtensions
    {
        /// <summary>
        /// The element a family instance is hosted by; null for any other element.
        /// </summary>
        public static Element GetHostElement(this Element element)
        {
            return (element as FamilyInstance)?.Host;
        }

        /// <summary>
        /// The outermost family instance the instance is nested in; the instance itself when it is not nested.
        /// </summary>
        public static Element GetSuperComponentFromElement(this FamilyInstance instance)
        {
            Element result = instance;
            while (result is FamilyInstance f && f.SuperComponent != null)
                result = f.SuperComponent;
            return result;
        }

        /// <summary>
        /// A structural framing member whose axis is not level.
        /// </summary>
        public static bool IsAssemblyMainElementSlopedStructuralFraming(this Element element)
        {
            return element.Category?.Id.Value == (long)BuiltInCategory.OST_StructuralFraming
                && element.Location is LocationCurve lc && lc.Curve is Line line && Math.Abs(line.Direction.Z) > 1e-6;
        }

        /// <summary>
        /// The parameter of the instance, else of its type; null when neither has it.
        /// </summary>
        public static Parameter GetParameter_InstanceOrType(this Element element, string name)
        {
            return element.LookupParameter(name) ?? element.Document?.GetElement(element.GetTypeId())?.LookupParameter(name);
        }

        /// <summary>
        /// A Yes/No parameter of the instance or its type; false when neither has it.
        /// </summary>
        public static bool GetParameterValueAsBooleanNotNullableInstanceOrType(this Element element, string name)
        {
            Parameter parameter = element.GetParameter_InstanceOrType(name);
            return parameter != null && parameter.HasValue && parameter.AsInteger() == 1;
        }

        public static bool GetParameterValueInstaceOrTypeBooleanNotNulable(this Element element, string name)
        {
            return element.GetParameterValueAsBooleanNotNullableInstanceOrType(name);
        }

        public static bool GetParameterValueAsBooleanNotNullable(this Element element, BuiltInParameter builtInParameter)
        {
            Parameter parameter = element.get_Parameter(builtInParameter);
            return parameter != null && parameter.HasValue && parameter.AsInteger() == 1;
        }

        public static int GetParameterValueAsInteger(this Element element, BuiltInParameter builtInParameter)
        {
            return element.get_Parameter(builtInParameter)?.AsInteger() ?? 0;
        }

        public static double GetParameterValueAsDoubleNotNullable(this Element element, BuiltInParameter builtInParameter)
        {
            return element.get_Parameter(builtInParameter)?.AsDouble() ?? 0;
        }

        /// <summary>
        /// Sets the element's parameter of that name, converted to its storage type; false when the element has none.
        /// </summary>
        public static bool SetParameterValue(this Element element, string name, object value)
        {
            Parameter parameter = element.LookupParameter(name);
            return parameter != null && !parameter.IsReadOnly && ParameterUtilsAc.SetParameterValue(parameter, value);
        }

        public static bool SetParameterValue(this Element element, BuiltInParameter builtInParameter, object value)
        {
            return ParameterUtilsAc.SetParameterValue(element, builtInParameter, value);
        }

        /// <summary>
        /// Moves the element by the vector; with regenerate the document is regenerated after.
        /// </summary>
        public static void MoveElement(this Element element, XYZ translation, bool regenerate)
        {
            ElementTransformUtils.MoveElement(element.Document, element.Id, translation);
            if (regenerate)
                element.Document.Regenerate();
        }

        public static void RegenerateDocument(this Document document)
        {
            document.Regenerate();
        }
    }
}
