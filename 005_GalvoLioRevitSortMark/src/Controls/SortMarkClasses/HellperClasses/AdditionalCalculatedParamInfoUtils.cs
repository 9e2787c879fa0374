using System;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.HellperClasses
{
    public static class AdditionalCalculatedParamInfoUtils
    {
        /// <summary>
        /// True for the "by configuration" entry, which stands for the parameter each configuration names.
        /// </summary>
        public static bool IsByConfigParam(Guid parameterUid)
        {
            return parameterUid == ParamInfo.ByConfigGuid;
        }
    }
}
