using System.IO;
using System.Linq;

namespace GalvoLio.Utilities
{
	public static class StringUtils
	{
		/// <summary>
		/// Replaces the characters that a file name can't hold by '_'; the separators of a relative sub-path stay.
		/// </summary>
		public static string PrepareFileName(string fileName)
		{
			var invalid = Path.GetInvalidFileNameChars().Concat(new[] { ':', '*', '?', '"', '<', '>', '|' }).Where(c => c != '\\' && c != '/');
			foreach (var c in invalid)
				fileName = fileName.Replace(c, '_');
			return fileName.Trim();
		}

		/// <summary>
		/// True when the text begins with the given part.
		/// </summary>
		public static bool CompareByLeft(string text, string part)
		{
			return text != null && text.StartsWith(part, System.StringComparison.Ordinal);
		}

		/// <summary>
		/// True when the text ends with the given part.
		/// </summary>
		public static bool CompareByRight(string text, string part)
		{
			return text != null && text.EndsWith(part, System.StringComparison.Ordinal);
		}

		/// <summary>
		/// True when the text can name an element: not empty and none of the characters that names can't hold.
		/// </summary>
		public static bool CheckForValidName(string name)
		{
			return !string.IsNullOrWhiteSpace(name) && name.IndexOfAny(new[] { '\\', ':', '{', '}', '[', ']', '|', ';', '<', '>', '?', '`', '~' }) < 0;
		}
	}
}
