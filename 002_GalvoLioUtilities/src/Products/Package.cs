/*
 * Plain data for a package. Its major version sits in its Definition, and its minor and build
 * numbers sit here with its parameters and components; an installed package keeps only a name and
 * a language.
 */
namespace Ac.Products
{
	public class Package
	{
		public string DisplayName { get; set; }
		public Definition Definition { get; set; } = new Definition();
		public int VersionMinor { get; set; }
		public int VersionBuild { get; set; }
		public ComponentParameters Parameters { get; } = new ComponentParameters();
		public System.Collections.Generic.List<Component> Components { get; } = new System.Collections.Generic.List<Component>();
	}

	/// <summary>
	/// A package as it is installed on this machine.
	/// </summary>
	public class InstalledPackage
	{
		public string Name { get; set; }
		public string Language { get; set; }
	}
}
