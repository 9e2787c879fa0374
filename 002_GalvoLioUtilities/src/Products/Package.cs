namespace Ac.Products
{
	public class Package
	{
		public string DisplayName { get; set; }
		public PackageDefinition Definition { get; } = new PackageDefinition();
		public int VersionMinor { get; set; }
		public int VersionBuild { get; set; }
	}

	public class PackageDefinition
	{
		public int VersionMajor { get; set; }
	}

	/// <summary>
	/// A package as it is installed on this machine.
	/// </summary>
	public class InstalledPackage
	{
		public string Language { get; set; }
	}
}
