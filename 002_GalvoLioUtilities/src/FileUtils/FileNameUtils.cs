using System.IO;

namespace GalvoLio.Utilities.FileUtils
{
	public static class FileNameUtils
	{
		/// <summary>
		/// A name for a temporary file in the folder of the given file that no file holds yet.
		/// </summary>
		public static string GetFileTempName(string fullPath)
		{
			var folder = Path.GetDirectoryName(fullPath);
			var name = Path.GetFileName(fullPath);
			var index = 0;
			string result;
			do
			{
				result = Path.Combine(folder, "~" + index + "_" + name + ".tmp");
				index++;
			}
			while (File.Exists(result));
			return result;
		}
	}
}
