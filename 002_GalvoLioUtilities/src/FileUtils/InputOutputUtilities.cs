using System.IO;

namespace GalvoLio.Utilities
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

		/// <summary>
		/// Copies the files of the folder that fit the pattern, with those of its sub-folders, keeping
		/// the sub-folders; existing files are replaced only with overwrite.
		/// </summary>
		public static void CopyDirectoryAndSubDirectories(string source, string destination, bool overwrite, string searchPattern)
		{
			foreach (var file in Directory.GetFiles(source, searchPattern, SearchOption.AllDirectories))
			{
				var target = Path.Combine(destination, file.Substring(source.Length).TrimStart(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar));
				Directory.CreateDirectory(Path.GetDirectoryName(target));
				if (overwrite || !File.Exists(target))
					File.Copy(file, target, true);
			}
		}
	}
}
