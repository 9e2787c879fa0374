/*
 * Resolves file and folder paths under the user's roaming application-data folder and reads and
 * writes XML files there through Serializer. Most paths are built from a product folder and a
 * sub-product folder, whose names come from resource defaults that ConfigAppDomain.GetValue can
 * override per AppDomain. The path builders create missing directories one segment at a time. They
 * then apply a FileExistsAction to a file already at the target: keep it, delete it, or pick a
 * free name with a numeric suffix. The XML helpers resolve a path before they serialize or
 * deserialize, so the AppDomain values set by ConfigAppDomain.InitAppDomain must be in place first
 * for the configured folders to be used. The last helpers add or remove entries in Revit's
 * library-path list.
 */
using System.IO;
using System.Xml.Serialization;
using GalvoLio.Utilities.FileUtils;
using GalvoLio.Utilities.SerializationUtils;
using GalvoLio.Utilities.Properties;

namespace GalvoLio.Utilities.AppDomainUtils
{
    public class ApplicationData
    {		
		
		public static string GetFileName(string FileName)
		{
			return GetFileName(FileName, FileExistsAction.None);
		}

		/// <summary>
		/// DeleteIfExist true maps to FileExistsAction.Delete and false to None; SerializeXml,
		/// DeleteFile and CopyFile2IsolatedStorage go through this overload with true, so each
		/// removes an existing file at the resolved path first.
		/// </summary>
		public static string GetFileName(string FileName, bool DeleteIfExist)
		{
			return GetFileName(FileName, (DeleteIfExist) ? FileExistsAction.Delete : FileExistsAction.None);
		}

		/// <summary>
		/// Same true/false mapping as the GetFileName overload, but the file lands in the product
		/// folder with no sub-product level.
		/// </summary>
		public static string GetFileNameInToolsFolder(string FileName, bool DeleteIfExist)
		{
			return GetFileNameInToolsFolder(FileName, (DeleteIfExist) ? FileExistsAction.Delete : FileExistsAction.None);
		}

		/// <summary>
		/// Returns the path of the ApplicationData folder and add the tool folder.
		/// If use only GetFileName we got the product folder.      
		/// </summary>
		/// <returns></returns>
		public static string GetApplicationDataAndToolFolder()
		{
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var productFolder = Resources.ApplicationData_ProductG25;
			var subProductFolder = Resources.ApplicationData_SubProductG25;
			var productFolderName = ConfigAppDomain.GetValue("ApplicationData_ProductG25", productFolder);
			var subProductFolderName = ConfigAppDomain.GetValue("ApplicationData_SubProductG25", subProductFolder);
			// A value under the _HACK key, when set, replaces both the resource default and the
			// ApplicationData_SubProductG25 value. Unlike GetFileName, no StaticFolder
			// substitution is made here and nothing is created on disk.
			subProductFolderName = ConfigAppDomain.GetValue("ApplicationData_SubProductG25_HACK", subProductFolderName);

			var resultSubPath = Path.Combine(productFolderName, subProductFolderName);
			return Path.Combine(applicationDataPath, resultSubPath);
		}

		/// <summary>
		/// Appends folderName to the product/sub-product folder and creates that directory when
		/// createIfNotExist is true and it is missing.
		/// </summary>
		public static string GetFolderInApplicationDataAndToolFolder(string folderName, bool createIfNotExist = true) {
			var toolFolder = GetApplicationDataAndToolFolder();
			toolFolder = Path.Combine(toolFolder, folderName);
			if(createIfNotExist && !InputOutputUtilities.DirectoryExists(toolFolder)) {
				InputOutputUtilities.CreateDirectory(toolFolder);
			}
			return toolFolder;
		}


		/// <summary>
		/// toolName takes the place of the sub-product folder, giving
		/// AppData\&lt;product&gt;\&lt;toolName&gt;; the directory is created only when
		/// createIfNotExist is true.
		/// </summary>
		public static string GetApplicationDataAndToolFolder(string toolName, bool createIfNotExist = false)
		{
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var productFolder = Resources.ApplicationData_ProductG25;
			var productFolderName = ConfigAppDomain.GetValue("ApplicationData_ProductG25", productFolder);
			var subProductFolderName = toolName;
			var resultSubPath = Path.Combine(productFolderName, subProductFolderName);
			var path = Path.Combine(applicationDataPath, resultSubPath);
			if (createIfNotExist && !InputOutputUtilities.DirectoryExists(path))
			{
				InputOutputUtilities.CreateDirectory(path);
			}

			return path;
		}


		/// <summary>
		/// Plain combination of the roaming AppData folder with the two given names; no AppDomain
		/// overrides, no resource defaults and no directory creation.
		/// </summary>
		public static string GetApplicationDataAndToolFolder(string t4rName, string toolWithVersionName)
		{
			return Path.Combine(
				System.Environment.GetFolderPath(
					System.Environment.SpecialFolder.ApplicationData),
					t4rName,
					toolWithVersionName);
		}


		/// <summary>
		/// Returns AppData\&lt;product&gt;, with the product name from the AppDomain override or
		/// the resource default; nothing is created.
		/// </summary>
		public static string GetApplicationData()
		{
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var productFolder = Resources.ApplicationData_ProductG25;
			var productFolderName = ConfigAppDomain.GetValue("ApplicationData_ProductG25", productFolder);
			return Path.Combine(applicationDataPath, productFolderName);
		}


		/// <summary>
		/// What to do when the resolved file already exists. None returns the existing path
		/// unchanged and Delete removes the file. DeleteOrAddIndex tries a delete and picks a
		/// suffixed name only if that fails. AddIndex keeps the file and always picks a suffixed
		/// name.
		/// </summary>
		public enum FileExistsAction
		{
			None,
			Delete,
			DeleteOrAddIndex,
			AddIndex
		}

		/// <summary>
		/// Builds AppData\&lt;product&gt;\&lt;sub-product&gt;\FileName, where FileName may itself
		/// contain subfolders; with product P, sub-product S and FileName reports\a.xml, the folder
		/// becomes AppData\P\S\reports and the file name a.xml. Missing folders are created before
		/// the existing-file rule is applied.
		/// </summary>
		public static string GetFileName(string FileName, FileExistsAction fileExistsAction)
		{
			FileName = StringUtils.PrepareFileName(FileName);

			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var productFolder = Resources.ApplicationData_ProductG25;

			var subProductFolder = Resources.ApplicationData_SubProductG25;
			var productFolderName = ConfigAppDomain.GetValue("ApplicationData_ProductG25", productFolder);
			var subProductFolderName = ConfigAppDomain.GetValue("ApplicationData_SubProductG25", subProductFolder);
			// For the CLT, OAK and DOCUMENTATION cases the sub-product name comes from the
			// StaticFolder key instead. If that key is unset, it falls back to the resource
			// default, not to the value read just above.
			if (ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation()) {
				subProductFolderName = ConfigAppDomain.GetValue("ApplicationData_SubProductG25StaticFolder", subProductFolder);
			}
			// The _HACK key, when set, wins over every earlier choice.
			subProductFolderName = ConfigAppDomain.GetValue("ApplicationData_SubProductG25_HACK", subProductFolderName);


			var resultSubPath = Path.Combine(productFolderName, subProductFolderName);
			// Splitting the combined path again moves any folders inside FileName out of the file
			// name and into the directory part.
			var fullPath = Path.Combine(resultSubPath, FileName);
			var fileName = Path.GetFileName(fullPath);
			resultSubPath = Path.GetDirectoryName(fullPath);
			var folder = Path.Combine(applicationDataPath, resultSubPath);
			if (!Directory.Exists(folder))
			{
				// Walks the relative path one backslash-separated segment at a time under AppData
				// and creates each missing level, e.g. P, then P\S, then P\S\reports.
				string[] PathParts = resultSubPath.Split('\\');
				var PathTemp = applicationDataPath;
				foreach (var item in PathParts)
				{
					PathTemp = Path.Combine(PathTemp, item); 
					if (!Directory.Exists(PathTemp))
						Directory.CreateDirectory(PathTemp);
				}
			}

			var result = folder + "\\" + fileName;
			if (File.Exists(result))
			{
				switch (fileExistsAction)
				{
					case FileExistsAction.Delete:
						InputOutputUtilities.DeleteFile(result);
						break;
					// If the delete throws, for example because the file is open elsewhere, the
					// original stays and the loop below picks a new name instead.
					case FileExistsAction.DeleteOrAddIndex:
						try
						{
							File.Delete(result);
						}
						catch ( System.Exception )
						{
							int index = 1;
							do
							{
								// For a.xml this tries a1.xml, a2.xml and so on in the same folder
								// and stops at the first name that does not exist; the number goes
								// before the extension.
								string newFile = Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName);
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
					// Keeps the existing file and always moves to a suffixed name, using the same
					// search as above.
					case FileExistsAction.AddIndex:
						{
							int index = 1;
							do
							{
								string newFile = Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName);
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
				}
			}


			return result;
		}

		/// <summary>
		/// Resolves Folder\FileName under the local (non-roaming) application-data folder and
		/// creates Folder's segments as needed. Only FileExistsAction.Delete is acted on; every
		/// other value returns the existing file's path as is.
		/// </summary>
		public static string GetFileNameInUserLocal( string Folder, string FileName, FileExistsAction fileExistsAction)
		{
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData);
			var folder = Path.Combine(applicationDataPath, Folder);

			if (!Directory.Exists(folder))
			{
				string[] PathParts = Folder.Split('\\');
				var PathTemp = applicationDataPath;
				for (int i = 0; i <= PathParts.Length - 1; i++)
				{
					PathTemp = PathTemp + "\\" + PathParts[i];
					if (!Directory.Exists(PathTemp))
						Directory.CreateDirectory(PathTemp);
				}
			}
			var result = Path.Combine(folder, FileName);
			if (File.Exists(result))
			{
				if (fileExistsAction == FileExistsAction.Delete )
					InputOutputUtilities.DeleteFile(result);
			}

			return result;
		}

		/// <summary>
		/// Folder is used as given, not placed under AppData. When Folder is missing, the
		/// directories named in FileName are created beneath it. With no directory in FileName, the
		/// split yields one empty segment, so Folder itself is created. When Folder already exists,
		/// no subfolder from FileName is created.
		/// </summary>
		public static string GetFileNameInFolder(string FileName, string Folder, FileExistsAction fileExistsAction)
		{
			var folder = Folder;
			if (!Directory.Exists(folder))
			{
				string[] PathParts = (Path.GetDirectoryName(FileName) ?? string.Empty).Split('\\');
				var PathTemp = Folder;
				for (int i = 0; i <= PathParts.Length - 1; i++)
				{
					PathTemp = PathTemp + "\\" + PathParts[i];
					if (!Directory.Exists(PathTemp))
						Directory.CreateDirectory(PathTemp);
				}
			}
			var result = folder + "\\" + FileName;
			if (File.Exists(result))
			{
				switch (fileExistsAction)
				{
					case FileExistsAction.Delete:
						InputOutputUtilities.DeleteFile(result);
						break;
					case FileExistsAction.DeleteOrAddIndex:
						try
						{
							File.Delete(result);
						}
						catch ( System.Exception )
						{
							int index = 1;
							do
							{
								// Subfolders in FileName are kept, so sub\a.xml becomes
								// sub\a1.xml, sub\a2.xml, and so on inside Folder.
								string newFile = Path.Combine(Path.GetDirectoryName(FileName) ?? string.Empty, Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName));
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
					case FileExistsAction.AddIndex:
						{
							int index = 1;
							do
							{
								string newFile = Path.Combine(Path.GetDirectoryName(FileName) ?? string.Empty, Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName));
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
				}
			}


			return result;
		}


		/// <summary>
		/// Returns only the product folder name, not a full path.
		/// </summary>
		public static string GetToolNameFolderName()
		{
			var productFolder = Resources.ApplicationData_ProductG25;

			var productFolderName = ConfigAppDomain.GetValue("ApplicationData_ProductG25", productFolder);
			return productFolderName;
		}

		/// <summary>
		/// Creates Folder\FolderName one segment at a time and returns the combined path.
		/// </summary>
		public static string GetFolderNameInFolder(string FolderName, string Folder, FileExistsAction fileExistsAction)
		{
			var folder = Path.Combine(Folder, FolderName);
			if (!Directory.Exists(folder))
			{
				string[] PathParts = FolderName.Split('\\');
				var PathTemp = Folder;
				for (int i = 0; i <= PathParts.Length - 1; i++)
				{
					PathTemp = PathTemp + "\\" + PathParts[i];
					if (!Directory.Exists(PathTemp))
						Directory.CreateDirectory(PathTemp);
				}
			}
			return folder;
		}

		/// <summary>
		/// Like GetFileName, but resolves into AppData\&lt;product&gt; only, with no sub-product
		/// folder. FileName is not passed through StringUtils.PrepareFileName; it is appended to
		/// the folder as given.
		/// </summary>
		public static string GetFileNameInToolsFolder(string FileName, FileExistsAction fileExistsAction)
		{
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var productFolder = Resources.ApplicationData_ProductG25;

			var productFolderName = ConfigAppDomain.GetValue("ApplicationData_ProductG25", productFolder);
			var folder = Path.Combine(applicationDataPath, productFolderName);

			if (!Directory.Exists(folder))
			{
				string[] PathParts = productFolderName.Split('\\');
				var PathTemp = applicationDataPath;
				for (int i = 0; i <= PathParts.Length - 1; i++)
				{
					PathTemp = PathTemp + "\\" + PathParts[i];
					if (!Directory.Exists(PathTemp))
						Directory.CreateDirectory(PathTemp);
				}
			}
			var result = folder + "\\" + FileName;
			if (File.Exists(result))
			{
				switch (fileExistsAction)
				{
					case FileExistsAction.Delete:
						InputOutputUtilities.DeleteFile(result);
						break;
					case FileExistsAction.DeleteOrAddIndex:
						try
						{
							File.Delete(result);
						}
						catch ( System.Exception )
						{
							int index = 1;
							do
							{
								string newFile = Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName);
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
					case FileExistsAction.AddIndex:
						{
							int index = 1;
							do
							{
								string newFile = Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName);
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
				}
			}


			return result;
		}


		#region IsolatedStorage

		/// <summary>
		/// Resolves through GetFileName with delete-if-exists, so any earlier file is removed
		/// before Serializer writes the new one.
		/// </summary>
		public static void SerializeXml(object oSerializationObject, string sFileName)
		{
			var fileName = GetFileName(sFileName, true);
			Serializer.SerializeXml(oSerializationObject, fileName);
		}


		/// <summary>
		/// Uses the given product and sub-product names directly instead of the configured ones;
		/// the folder chain is created before GetFullPath deletes any existing file at the target.
		/// </summary>
		public static void SerializeXml(object oSerializationObject, string sFileName, string productFolder, string subProductFolder)
		{
			var SubPath = Path.Combine(productFolder, subProductFolder);
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var folder = Path.Combine(applicationDataPath, SubPath);

			if (!Directory.Exists(folder))
			{
				string[] PathParts = SubPath.Split('\\');
				var PathTemp = applicationDataPath;
				for (int i = 0; i <= PathParts.Length - 1; i++)
				{
					PathTemp = PathTemp + "\\" + PathParts[i];
					if (!Directory.Exists(PathTemp))
						Directory.CreateDirectory(PathTemp);
				}
			}

			var result = GetFullPath(folder, sFileName, FileExistsAction.Delete);
			Serializer.SerializeXml(oSerializationObject, result);
		}


		/// <summary>
		/// Resolves the name through the same configured folders as SerializeXml(object, string),
		/// so the same name reaches the same file.
		/// </summary>
		public static void DeleteFile(string sFileName)
		{
			InputOutputUtilities.DeleteFile(GetFileName(sFileName, true));
		}

		/// <summary>
		/// Returns null rather than throwing when no file exists at the resolved path; exceptions
		/// from Serializer are not caught here.
		/// </summary>
		public static object DeserializeXml(System.Type oSerializationClass, string sFileName)
		{
			var fileName = GetFileName(sFileName, false);
			if (File.Exists(fileName))
			{
				return Serializer.DeserializeXml(oSerializationClass, fileName, false, false);
			}

			return null;
		}

		/// <summary>
		/// Unlike the matching SerializeXml overload, this creates no folders: a missing folder
		/// just means no file and a null result.
		/// </summary>
		public static object DeserializeXml(System.Type oSerializationClass, string sFileName, string productFolder, string subProductFolder)
		{
			var SubPath = Path.Combine(productFolder, subProductFolder);
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var folder = Path.Combine(applicationDataPath, SubPath);

			var result = GetFullPath(folder, sFileName, FileExistsAction.None);
			if (File.Exists(result))
			{
				return Serializer.DeserializeXml(oSerializationClass, result, false, false);
			}

			return null;
		}


		/// <summary>
		/// получить полный путь на файл
		/// </summary>
		/// <param name="sFileName"></param>
		/// <param name="productFolder"></param>
		/// <param name="subProductFolder"></param>
		/// <returns></returns>
		public static string GetFilePath(string sFileName, string productFolder, string subProductFolder)
		{
			// Resolves the path without creating folders or touching an existing file.
			var SubPath = Path.Combine(productFolder, subProductFolder);
			var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
			var folder = Path.Combine(applicationDataPath, SubPath);

			return GetFullPath(folder, sFileName, FileExistsAction.None);
		}

		/// <summary>
		/// получить полный путь на файл
		/// </summary>
		/// <param name="folder"></param>
		/// <param name="FileName"></param>
		/// <param name="fileExistsAction"></param>
		/// <returns></returns>
		public static string GetFullPath(string folder, string FileName, FileExistsAction fileExistsAction)
		{
			// GetFullPath creates no directories; the writing SerializeXml overload creates them
			// before calling it.
			var result = folder + "\\" + FileName;
			if (File.Exists(result))
			{
				switch (fileExistsAction)
				{
					case FileExistsAction.Delete:
						InputOutputUtilities.DeleteFile(result);
						break;
					case FileExistsAction.DeleteOrAddIndex:
						try
						{
							File.Delete(result);
						}
						catch ( System.Exception )
						{
							int index = 1;
							do
							{
								string newFile = Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName);
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
					case FileExistsAction.AddIndex:
						{
							int index = 1;
							do
							{
								string newFile = Path.GetFileNameWithoutExtension(FileName) + index.ToString() + Path.GetExtension(FileName);
								result = Path.Combine(folder, newFile);
								index++;
							} while (File.Exists(result));
						}
						break;
				}
			}
			return result;
		}

		#endregion

			#region IsolatedStorage

			/// <summary>
			/// Probes write access by creating, writing and deleting test_Permissions.txt. The
			/// folder comes from the resource names only, ignoring AppDomain overrides. When that
			/// folder does not exist yet, the probe runs in the AppData root instead. Any exception
			/// yields false.
			/// </summary>
			public static bool CheckWritePermissionsInApplicationDataFolder()
			{
				var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
				var productFolder = Path.Combine(Resources.ApplicationData_ProductG25,
					Resources.ApplicationData_SubProductG25);
				var folder = Path.Combine(applicationDataPath, productFolder);

				var fullPath = folder + "\\test_Permissions.txt";
				if (Directory.Exists(folder)) {
					try {
						using (var fileStream = new FileStream(fullPath, FileMode.Create)) {
							using (TextWriter writer = new StreamWriter(fileStream)) {
								writer.WriteLine("some text");
							}
						}

						File.Delete(fullPath);

					} catch (System.UnauthorizedAccessException) {
						return false;

					} catch ( System.Exception ) {
						return false;
					}


				}
				else
				{
					fullPath = applicationDataPath + "\\test_Permissions.txt";

					try {
						using (var fileStream = new FileStream(fullPath, FileMode.Create)) {
							using (TextWriter writer = new StreamWriter(fileStream)) {
								writer.WriteLine("sometext");
							}
						}

						File.Delete(fullPath);

					} catch (System.UnauthorizedAccessException) {
						return false;

					} catch ( System.Exception ) {
						return false;
					}

				}

				return true;

			}


			/// <summary>
			/// Same probe for a caller-given folder; a folder that does not exist is not probed and
			/// reports true.
			/// </summary>
			public static bool CheckWritePermissionsInApplicationDataFolder(string folder)
			{
				var fullPath = folder + "\\test_Permissions.txt";
				if (Directory.Exists(folder))
				{
					try
					{
						using (var fileStream = new FileStream(fullPath, FileMode.Create))
						{
							using (TextWriter writer = new StreamWriter(fileStream))
							{
								writer.WriteLine("some text");
							}
						}

						File.Delete(fullPath);

					}
					catch (System.UnauthorizedAccessException)
					{
						return false;

					}
					catch (System.Exception)
					{
						return false;
					}


					}

				return true;

			}

			/// <summary>
			/// Like DeserializeXml(Type, string), but any exception from path resolution or
			/// deserialization is swallowed and returned as null, so null can mean missing or
			/// unreadable.
			/// </summary>
			public static object DeserializeXml(System.Type oSerializationClass, string sFileName, bool catchExceptions)
			{
				try
				{
					var fileName = GetFileName(sFileName, false);
					if (File.Exists(fileName))
					{
						return Serializer.DeserializeXml(oSerializationClass, fileName, false, false);
					}
					return null;
				}
				catch ( System.Exception )
				{
					return null;
				}
			}

			/// <summary>
			/// Reads from a full path with no AppData resolution; returns null when the file is
			/// missing.
			/// </summary>
			public static object DeserializeXmlFromPath(System.Type oSerializationClass, string fullPath, bool useCanDeserializeToCheck = false)
			{
				if (File.Exists(fullPath))
				{
					 return Serializer.DeserializeXml(oSerializationClass, fullPath, false, useCanDeserializeToCheck);
				}
				return null;
			}

			/// <summary>
			/// Returns the resolved path after creating missing folders, without deleting an
			/// existing file.
			/// </summary>
			public static string GetFilePath(string sFileName)
			{
				return GetFileName(sFileName, false);
			}

			/// <summary>
			/// Both names are resolved through GetFileName. The old file is then copied over the
			/// new name, overwriting it, and deleted. If the copy fails, the old file stays and the
			/// exception propagates.
			/// </summary>
			public static void RenameFile(string pathOld, string pathNew)
			{
				try
				{
					var fileNameOld = GetFileName(pathOld, false);
					var fileNameNew = GetFileName(pathNew, false);
					File.Copy(fileNameOld, fileNameNew, true);
					File.Delete(fileNameOld);
				}
				catch ( System.Exception )
				{
					throw;
				}


			}


			public static void SerializeXmlWithPath(object oSerializationObject, string fullPath)
			{
				Serializer.SerializeXml(oSerializationObject, fullPath);
			}


			/// <summary>
			/// When the target exists, the object is first written to a temporary name. That file
			/// gets the original's creation and last-write times, is copied over fullPath, and is
			/// then deleted. Any failure in that sequence falls back to a direct write; a new
			/// target is written directly.
			/// </summary>
			public static void SerializeXmlWithPreservedDates(object oSerializationObject, string fullPath)
			{
				if (File.Exists(fullPath)){
					try {
						var tempName = FileNameUtils.GetFileTempName(fullPath);
						var lastWrite = FileInfoUtils.GetLastWriteTime(fullPath);
						var creation = FileInfoUtils.GetCreationTime(fullPath);
						Serializer.SerializeXml(oSerializationObject, tempName);
						FileInfoUtils.SetCreationTime(tempName, creation);
						FileInfoUtils.SetLastWriteTime(tempName, lastWrite);
						InputOutputUtilities.CopyFile(tempName, fullPath);
						InputOutputUtilities.DeleteFile(tempName);
					}
					catch {
						Serializer.SerializeXml(oSerializationObject, fullPath);
					}
				}
				else {
					Serializer.SerializeXml(oSerializationObject, fullPath);
				}
			}

			public static string GetFolderPath(string productFolder, string subProductFolder)
			{
				var subPath = Path.Combine(productFolder, subProductFolder);
				var applicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData);
				return Path.Combine(applicationDataPath, subPath);
			}

			/// <summary>
			/// Errors such as a locked or missing file are swallowed.
			/// </summary>
			public static void DeleteFileByFullPath(string fullPath)
			{
				try
				{
					File.Delete(fullPath);
				}
				catch ( System.Exception )
				{
				}
			}



			/// <summary>
			/// The destination is resolved with delete-if-exists, so File.Copy, which does not
			/// overwrite, normally finds the name free. On any failure the method returns an empty
			/// string instead of a path.
			/// </summary>
			public static string CopyFile2IsolatedStorage(string sourceFullFileName, string destinationFileName)
			{
				var destinationFullFileName = ApplicationData.GetFileName(destinationFileName, true);
				try
				{
					File.Copy(sourceFullFileName, destinationFullFileName);
					return destinationFullFileName;
				}
				catch
				{
				}

				return string.Empty;
			}

			#endregion

		/// <summary>
		/// Registers libraryPath under "T4B " + displayName. Entries under the bare name and under
		/// the T4B and T4R prefixes are removed first. For displayName Beam Library, any Beam
		/// Library, T4B Beam Library or T4R Beam Library entry is dropped before T4B Beam Library
		/// is set to libraryPath.
		/// </summary>
		public static void SetLibraryPaths(Autodesk.Revit.UI.UIControlledApplication application,
	  string displayName, string libraryPath)
		{
			RemoveFromLibraryPath(application, displayName);

			var iLibraryPaths = application.ControlledApplication.GetLibraryPaths();
			displayName = "T4B " + displayName;
			foreach (var item in iLibraryPaths)
			{
				// An entry still under the prefixed key is left alone when it already points at
				// libraryPath; otherwise it is replaced and written back.
				if (item.Key.Equals(displayName))
				{
					if (!item.Value.Equals(libraryPath))
					{
						iLibraryPaths.Remove(item);
						iLibraryPaths.Add(displayName, libraryPath);
						application.ControlledApplication.SetLibraryPaths(iLibraryPaths);
					}
					return;
				}
			}

			// Edits to the dictionary reach Revit only through SetLibraryPaths.
			iLibraryPaths.Add(displayName, libraryPath);
			application.ControlledApplication.SetLibraryPaths(iLibraryPaths);
		}

		public static void RemoveLibraryPath(Autodesk.Revit.UI.UIControlledApplication application,
			string displayName, string libraryPath)
		{
		}

		/// <summary>
		/// Remove from LibraryPath by Names like "Tools4Revit Beam Library" or "T4B Tools4Revit Beam Library"
		/// </summary>
		/// <param name="displayName"></param>
		public static void RemoveFromLibraryPath(Autodesk.Revit.UI.UIControlledApplication application,
			string displayName)
		{
			try
			{
				// Removes the bare name and both prefixed forms, and writes the list back only if
				// at least one was found; any exception, including one from Revit, is swallowed.
				var iLibraryPaths = application.ControlledApplication.GetLibraryPaths();
				string key = "T4B " + displayName;
				bool isRemoved = false;
				if (iLibraryPaths.ContainsKey(displayName))
				{
					iLibraryPaths.Remove(displayName);
					isRemoved = true;
				}

				if (iLibraryPaths.ContainsKey(key))
				{
					iLibraryPaths.Remove(key);
					isRemoved = true;
				}

				key = "T4R " + displayName;
				if (iLibraryPaths.ContainsKey(key))
				{
					iLibraryPaths.Remove(key);
					isRemoved = true;
				}


				if (isRemoved)
				{
					application.ControlledApplication.SetLibraryPaths(iLibraryPaths);
				}
			}
			catch ( System.Exception )
			{
			}
		}
    }
}
