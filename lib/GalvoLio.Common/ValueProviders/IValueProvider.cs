namespace GalvoLio.Common.ValueProviders.Interfaces
{
    /// <summary>
    /// Gives the value of what is asked; null when there is none.
    /// </summary>
    public interface IValueProvider<TIn, TOut>
    {
        TOut Provide(TIn input);
    }
}
