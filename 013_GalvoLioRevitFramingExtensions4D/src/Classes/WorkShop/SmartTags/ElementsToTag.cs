/*
 * Holds one Revit view, a list of element entries and a tagging configuration as plain settable
 * properties.
 */
using System.Collections.Generic;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Factories.Helpers;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.SmartTags;
using View = Autodesk.Revit.DB.View;

class ElementsToTag
{
    public View View { get; set; }
    /// <summary>
    /// Starts null because nothing here creates the list.
    /// </summary>
    public List<ElementOrLinkedElement> ElementsComb { get; set; }
    public TaggingConfiguration TagConfig{ get; set; }
}
