/*
 * Applies a name to a Revit view, optionally retrying up to 50 numbered alternatives, and logs a
 * warning when the view does not end up with the requested name.
 */
using GalvoLio.ElementUtils;
using GalvoLio.WorkshopDrawings.Assembly.Log;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;
using GalvoLio.Revit.FramingExtensions4D.Resources.ML;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop
{
  public class ViewConfigItem
  {
    #region //> Method

    /// <summary>
    /// Returns true without acting when view is null or prefix plus name is blank, and returns
    /// false on any exception.
    /// </summary>
    public bool SetViewName(View view, string name, string viewNamePrefix = "", bool tryToSetOtherNameIfFailedToSetPassedOne = false, bool addErrorsToLog = true)
    {
      try
      {
        if (view != null && !string.IsNullOrWhiteSpace(viewNamePrefix + name))
        {
          if (tryToSetOtherNameIfFailedToSetPassedOne)
          {
            string alternativeViewName = name;
            string chosenOtherViewName = alternativeViewName;

            // Trailing digits are stripped to form the base for alternatives, so "Section 12"
            // gives the base "Section ".
            while (chosenOtherViewName.Length > 0 && char.IsDigit(chosenOtherViewName[chosenOtherViewName.Length - 1]))
            { chosenOtherViewName = chosenOtherViewName.Substring(0, chosenOtherViewName.Length - 1); }

            for (int tries = 1; tries <= 50; tries++)
            {
              try
              {
                view.SetViewName(viewNamePrefix + alternativeViewName);
                // The readback from GetViewName, not the absence of an exception, decides success
                // and ends the loop.
                if (view.GetViewName() == viewNamePrefix + alternativeViewName)
                { break; }
                else
                {
                  if (chosenOtherViewName.Length > 0 && chosenOtherViewName[chosenOtherViewName.Length - 1] != ' ')
                  { chosenOtherViewName += " "; }

                  // The try number follows a single space, e.g. base "Detail" yields "Detail 1",
                  // then "Detail 2".
                  alternativeViewName = chosenOtherViewName + (tries).ToString();
                }
              }
              catch { alternativeViewName = name + tries; }
            }
          }
          else
          { view.SetViewName(viewNamePrefix + name); }

          // This compares against the requested name, so a view left with an alternative name
          // still logs the warning and returns false.
          if (view.GetViewName() != viewNamePrefix + name)
          {
            if (addErrorsToLog)
            { AssemblyErrorLoger.Log(ReportItemType.Warning, view, string.Format(SmartAssembliesML.GetString(SmartAssemblies.warnSettingAssemblyViewNameFailed), viewNamePrefix + name)); }

            return false;
          }
        }
      }
      catch { return false; }

      return true;
    }
    #endregion
  }
}
