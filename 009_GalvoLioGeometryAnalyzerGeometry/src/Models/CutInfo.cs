/*
 * Declares CutInfo, a class with no members, so it holds no data of its own.
 */
namespace GalvoLio.GeometryAnalyzer.Models
{
    public class CutInfo
    {
    }
}
