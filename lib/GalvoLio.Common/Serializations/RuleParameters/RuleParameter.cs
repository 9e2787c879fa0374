using System;

namespace GalvoLio.Revit.Extentions.Common.Serializations.RuleParameters
{
    /// <summary>
    /// One option of a rule parameter set: its value is kept as text of its data type.
    /// </summary>
    public class RuleParameter
    {
        public string Name { get; set; }
        public string Caption { get; set; }
        public string ToolTipDescription { get; set; }
        public string ValueString { get; set; }
        public string DataType { get; set; } = typeof(string).FullName;

        public void SetDataType(Type type)
        {
            DataType = type.FullName;
        }

        internal Type GetDataType()
        {
            return Type.GetType(DataType) ?? typeof(string);
        }
    }
}
