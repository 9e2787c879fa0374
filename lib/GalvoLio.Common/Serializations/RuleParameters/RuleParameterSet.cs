using System;
using System.Collections.Generic;
using System.Linq;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.Extentions.Common.Serializations.RuleParameters
{
    /// <summary>
    /// A set of options that is kept in the user's settings under its name.
    /// </summary>
    public class RuleParameterSet
    {
        public List<RuleParameter> RuleParameters { get; set; }
        public int CaptionWidth { get; set; }
        public string SerializationName { get; set; }

        public bool GetValueBoolean(string name)
        {
            RuleParameter parameter = RuleParameters?.FirstOrDefault(p => p.Name == name);
            return parameter != null && bool.TryParse(parameter.ValueString, out bool value) && value;
        }

        /// <summary>
        /// The set kept under the name, null when none is kept.
        /// </summary>
        public static RuleParameterSet Init(string setName)
        {
            try
            {
                return ApplicationData.DeserializeXml(typeof(RuleParameterSet), GetFileName(setName)) as RuleParameterSet;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Keeps the named options of the set under the set name.
        /// </summary>
        public static void Serialize(string setName, RuleParameterSet parameterSet, string[] parameterNames)
        {
            var stored = new RuleParameterSet
            {
                SerializationName = setName,
                CaptionWidth = parameterSet.CaptionWidth,
                RuleParameters = parameterSet.RuleParameters.Where(p => parameterNames.Contains(p.Name)).ToList()
            };
            ApplicationData.SerializeXml(stored, GetFileName(setName));
        }

        private static string GetFileName(string setName)
        {
            return "RuleParameterSet_" + setName + ".xml";
        }
    }
}
