using System.Collections.Generic;

namespace Ac.Products
{
	public class Component
	{
		public string DisplayName { get; set; }

		public Definition Definition { get; set; } = new Definition();

		public ComponentParameters Parameters { get; } = new ComponentParameters();
	}

	/// <summary>
	/// What names a package or a component: its id is the key its settings are kept under.
	/// </summary>
	public class Definition
	{
		public string Id { get; set; }
		public string Name { get; set; }
		public int VersionMajor { get; set; }
	}

	public class ComponentParameter
	{
		public string Key { get; set; }
		public string Value { get; set; }
	}

	public class ComponentParameters : List<ComponentParameter>
	{
		/// <summary>
		/// The value of the parameter with that key, null when the component has none.
		/// </summary>
		public string GetValue(string key)
		{
			return Find(x => x.Key == key)?.Value;
		}
	}

	/// <summary>
	/// A component as it is installed on this machine: where its library files are, and its package.
	/// </summary>
	public class InstalledComponent
	{
		public string LibraryLocation { get; set; }

		public InstalledPackage Package { get; set; } = new InstalledPackage();
	}
}
