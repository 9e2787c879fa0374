/*
 * Declares IParsedElement, an interface with no members, for types to implement.
 */
namespace GalvoLio.GeometryAnalyzer.GeometryParsers.BeamParsers.Interfaces
{
    public interface IParsedElement
    {
    }
}
