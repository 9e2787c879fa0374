namespace GalvoLio.Revit.FramingExtensions4D.Forms.RP
{
    /// <summary>
    /// A parameter of a configuration rule, with its value.
    /// </summary>
    public class RuleParameterExtended
    {
        public object ValueObject { get; set; }
    }
}
