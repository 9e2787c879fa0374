using Autodesk.Revit.DB;

namespace GalvoLio.Utilities.Extensions
{
	public static class ElementIdExtensions
	{
		/// <summary>
		/// The id's number, as a long (older Revit versions keep it as an int).
		/// </summary>
		public static long IntOrLong(this ElementId id)
		{
			return id.Value;
		}
	}

	public static class ElementIdWrapper
	{
		/// <summary>
		/// An element id from its number.
		/// </summary>
		public static ElementId Create(long id)
		{
			return new ElementId(id);
		}
	}
}
