namespace GalvoLio.Global
{
    /// <summary>
    /// What a host form was closed for, so that its caller knows what to do next.
    /// </summary>
    public enum FormExitCodes
    {
        Cancel = 0,
        Reset,
        Viewports,
        SortElements,
        ManageParameters
    }
}
