namespace GalvoLio.Revit.SmartAssemblies.TMP.Rebars.Options;

using System.Windows;

public partial class Templates : ResourceDictionary
{
}
