using System.IO;

namespace GalvoLio.Utilities.FileUtils
{
	public static class InputOutputUtilities
	{
		public static bool DirectoryExists(string path)
		{
			return Directory.Exists(path);
		}

		public static void CreateDirectory(string path)
		{
			Directory.CreateDirectory(path);
		}

		/// <summary>
		/// Deletes the file if it is there; a file that can't be deleted is left as it is.
		/// </summary>
		public static void DeleteFile(string path)
		{
			try
			{
				if (File.Exists(path))
					File.Delete(path);
			}
			catch (IOException)
			{
			}
			catch (System.UnauthorizedAccessException)
			{
			}
		}

		public static void CopyFile(string source, string destination)
		{
			File.Copy(source, destination, true);
		}
	}
}
