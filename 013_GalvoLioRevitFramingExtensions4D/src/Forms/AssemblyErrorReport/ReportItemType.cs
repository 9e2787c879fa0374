namespace GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport
{
    /// <summary>
    /// The kinds of entry of the assembly report.
    /// </summary>
    public enum ReportItemType
    {
        Warning,
        AssembliesNotCreated,
        AssemblyTransformError,
        GpElementGraviryParameterCreationError,
        Timber_Element_Has_No_Material_Bounding,
        Timber_Element_Has_None_Faces_With_Material_Given,
        AssemblyFinishedOk
    }
}
