using System.Collections.Generic;
using System.Data;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.Extentions.Common.Controls;

namespace GalvoLio.Revit.Extentions.Common.Interfaces
{
    /// <summary>
    /// Adds or fills columns of the element browser's table before the table is shown.
    /// </summary>
    public interface IBidBrowserDataProceeder
    {
        void PrepareBidBrowserData(DataTable dataTable, ref Dictionary<string, ParameterInfo> allParameters);
    }

    /// <summary>
    /// Adds its controls to the element browser of a FormModifyElementsGroupingByParameters.
    /// </summary>
    public interface IFormModifyElementsGroupingByParametersController
    {
        void InitController(ref ElementBrowser elementBrowser);
    }
}
