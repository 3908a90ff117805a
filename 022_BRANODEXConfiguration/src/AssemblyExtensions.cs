using System;
using System.Linq;
using System.Reflection;

namespace BRANODEX.Configuration;
/// <summary>
/// Contains extension methods for the <see cref="Assembly"/> type.
/// </summary>
public static class AssemblyExtensions {
	/// <summary>
	/// Gets the title of the specified <see cref="Assembly"/>, or <c>null</c> when the title attribute does not exist.
	/// </summary>
	/// <param name="assembly">The assembly.</param>
	/// <returns>The title of the specified <see cref="Assembly"/>, or <c>null</c> when the title attribute does not exist.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="assembly"/> is <c>null</c>.</exception>
	public static string GetTitle(this Assembly assembly) {
		if (assembly == null) {
			throw new ArgumentNullException(nameof(assembly));
		}

		// Get the AssemblyTitle attribute
		var titleAttribute = assembly.GetCustomAttributes(typeof(AssemblyTitleAttribute), false)
			.FirstOrDefault() as AssemblyTitleAttribute;

		// Null when the assembly has no title attribute.
		return titleAttribute?.Title;
	}

	/// <summary>
	/// Gets the 'shortname' of the module name in the assembly.
	/// Example: When the Assembly is BRANODEX-Record-License.exe the 'shortname' of the module name is Record-License.
	/// </summary>
	/// <param name="assembly">The assembly.</param>
	/// <param name="defaultValue">(optional) return this default value if the module naam could not be found. Default: "General".</param>
	/// <exception cref="ArgumentNullException"><paramref name="assembly"/> is <c>null</c>.</exception>
	public static string GetModuleName(this Assembly assembly, string defaultValue = "General") {
		if (assembly == null) {
			throw new ArgumentNullException(nameof(assembly));
		}
		// Each fragment is removed wherever it occurs in the name, not only as a prefix. For
		// example, BRANODEX-Record-License gives Record-License, and a name made only of the
		// removed parts gives defaultValue.
		var _moduleName = assembly.GetName().Name
			.Replace("BRANODEX-", "")
			.Replace("PM_", "")
			.Replace("Flame", "");
		if (string.IsNullOrEmpty(_moduleName)) {
			return defaultValue;
		}
		return _moduleName;
	}
}
