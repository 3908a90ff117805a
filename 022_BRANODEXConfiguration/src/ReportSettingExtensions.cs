using System;

namespace BRANODEX.Configuration;
/// <summary>
/// Contains extension methods for accessing BRANODEX-Report options in the registry.
/// </summary>
public static class ReportSettingExtensions
{
	/// <summary>
	/// Gets the setting accessor for the <code>SOFTWARE\WelraLor\BRANODEX-Report</code> registry path for the <see cref="RegistryKeyProvider"/>.
	/// Returns the value <c>null</c> if the registry key was not found and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <returns>When found, an <see cref="ISettingAccessor"/> for the registry key; otherwise the value <c>null</c>.</returns>
	/// <exception cref="RegistryException">The registry key could not be found and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static ISettingAccessor GetReportSettings()
	{
		try
		{
			// A missing key returns null unless RaiseException is set. The extension methods below
			// throw ArgumentNullException on that null.
			return RegistryKeyProvider.GetRegistryKeySettingAccessor(@"SOFTWARE\WelraLor\BRANODEX-Report");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return null;
		}
	}

	/// <summary>
	/// Gets a value indicating whether the BRANODEX-Report path <c>Locatie</c> was configured and this path exists.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The BRANODEX-Report settings.</param>
	/// <returns>A value indicating whether the BRANODEX-Report path <c>Locatie</c> was configured and this path exists.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="R5PathException">An error occurred while accessing the path and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool HasReportLicensePath(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			// Depends only on GetReportLicensePath returning something non-empty. When that call
			// fails quietly, its null default counts as not configured.
			return !string.IsNullOrEmpty(settings.GetReportLicensePath());
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Gets the value of the BRANODEX-Report path <c>Locatie</c> or <paramref name="defaultValue"/> if the path was not configured or the path does not exist.
	/// Returns <paramref name="defaultValue"/> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="expandEnvironmentVariables">(optional) A value indicating whether to replace any environment variables with its value.</param>
	/// <param name="defaultValue">(optional) The value to return if the path was not set or the path does not exist, or <c>null</c> if not specified.</param>
	/// <returns>The value of the BRANODEX-Report path <c>Locatie</c> or <paramref name="defaultValue"/> if the path was not configured or the path does not exist.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="R5PathException">An error occurred while accessing the path and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static string GetReportLicensePath(this ISettingAccessor settings, bool expandEnvironmentVariables = true, string defaultValue = null)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			// Read from the value named Locatie, despite the method name.
			return settings.GetPath("Locatie", expandEnvironmentVariables, defaultValue);
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return defaultValue;
		}
	}

	/// <summary>
	/// Sets the value of the BRANODEX-Report path <c>Locatie</c>.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="path">The value.</param>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry.</exception>
	public static void SetReportLicensePath(this ISettingAccessor settings, string path)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		settings.SetPath("Locatie", path);
	}
}
