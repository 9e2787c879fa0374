namespace GalvoLio.ModalContentPresenter
{
    /// <summary>
    /// Made before a modeless window opens so that this assembly, with what its XAML names, is loaded.
    /// </summary>
    public class AcModalContentPresenterHack
    {
    }
}
