using System;
using System.Linq;
using System.Runtime.CompilerServices;
using Microsoft.Win32;

namespace BRANODEX.Configuration;

/// <summary>
/// Represents information as stored in the registry for an ODBC Driver.
/// </summary>
public class OdbcDriverInfo
{
	/// <summary>
	/// Initializes a new instance of the <see cref="OdbcDriverInfo"/> class.
	/// </summary>
	/// <param name="name">The name.</param>
	/// <param name="path">The driver path.</param>
	/// <param name="version">The version in AssemblyVersion format.</param>
	/// <param name="fileVersion">The version from the version resource of the driver file in AssemblyFileVersion format.</param>
	/// <param name="createdOn">The file creation time.</param>
	public OdbcDriverInfo(string name, string path, Version version, Version fileVersion, DateTime createdOn)
	{
		// A null or empty name both throw ArgumentNullException, not ArgumentException.
		if (string.IsNullOrEmpty(name))
		{
			throw new ArgumentNullException(nameof(name));
		}
		this.Name = name;
		if (string.IsNullOrEmpty(path))
		{
			throw new ArgumentNullException(nameof(path));
		}
		this.Path = path;
		// Both versions are required, so ToString always has a version to print.
		this.Version = version ?? throw new ArgumentNullException(nameof(version));
		this.FileVersion = fileVersion ?? throw new ArgumentNullException(nameof(fileVersion));
		this.CreatedOn = createdOn;
	}
	/// <summary>
	/// Gets a cultural neutral <c>Driver</c> value.
	/// </summary>
	/// <value>
	/// <c>Driver</c>.
	/// </value>
	public string Name { get; }
	/// <summary>
	/// Gets the driver path.
	/// </summary>
	/// <value>
	/// The driver path.
	/// </value>
	public string Path { get; }
	/// <summary>
	/// Gets the version in AssemblyVersion format.
	/// </summary>
	/// <value>
	/// The version in AssemblyVersion format.
	/// </value>
	public Version Version { get; }
	/// <summary>
	/// Gets the version from the version resource of the driver file in AssemblyFileVersion format.
	/// </summary>
	/// <value>
	/// The version from the version resource of the driver file in AssemblyFileVersion format.
	/// </value>
	public Version FileVersion { get; }
	/// <summary>
	/// Gets the file creation time.
	/// </summary>
	/// <value>
	/// The file creation time.
	/// </value>
	public DateTime CreatedOn { get; }
	/// <summary>
	/// Returns a <see cref="string"/> that represents this instance.
	/// </summary>
	/// <returns>
	/// A <see cref="string"/> that represents this instance.
	/// </returns>
	public override string ToString()
	{
		// Gives the name and AssemblyVersion only, for example "Driver 17.0.1". FileVersion and
		// Path are left out.
		return $"{Name} {Version}";
	}

}
