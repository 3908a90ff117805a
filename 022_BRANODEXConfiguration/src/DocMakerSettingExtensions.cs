using System;
using System.Globalization;

namespace BRANODEX.Configuration;

/// <summary>
/// Contains extension methods for accessing DocMaker options in the registry.
/// </summary>
public static class DocMakerSettingExtensions
{
	/// <summary>
	/// Gets the setting accessor for the <code>SOFTWARE\WelraLor\BRANODEX-Record\Data</code> registry path for the <see cref="RegistryKeyProvider"/>.
	/// Returns the value <c>null</c> if the registry key was not found and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <returns>When found, an <see cref="ISettingAccessor"/> for the registry key; otherwise the value <c>null</c>.</returns>
	/// <exception cref="RegistryException">The registry key could not be found and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static ISettingAccessor GetDocMakerSettings()
	{
		try
		{
			// Any failure, including a missing key, is swallowed into null unless RaiseException
			// is set. Callers must check for null before calling the extensions, which throw on
			// null.
			return RegistryKeyProvider.GetRegistryKeySettingAccessor(@"SOFTWARE\WelraLor\BRANODEX-Record\Data");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return null;
		}
	}

	/// <summary>
	/// Gets a value indicating whether the property <c>DocMakerAfzenderInformeel</c> was configured.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <returns>A value indicating whether the property <c>DocMakerAfzenderInformeel</c> was configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool HasDocMakerAfzenderInformeel(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.Has("DocMakerAfzenderInformeel");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Gets the value of the property <c>DocMakerAfzenderInformeel</c>, or <c>false</c> when the property was not configured.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <returns>The value of the property <c>DocMakerAfzenderInformeel</c>, or <c>false</c> when the property was not configured..</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="ValueException">The property value could not be interpreted and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool GetDocMakerAfzenderInformeel(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			// The comparison is case-sensitive and ordinal. Any value outside the four lower-case
			// words, including a missing value (default "false"), reads as false.
			var value = settings.ValueOf<string>("DocMakerAfzenderInformeel", "false");
			return
				string.Equals(value, "true") ||
				string.Equals(value, "yes") ||
				string.Equals(value, "ja") ||        //Ja
				string.Equals(value, "waar")         //Waar
				;
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Sets the value of the property <c>DocMakerAfzenderInformeel</c>.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="value">The value.</param>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry.</exception>
	public static void SetDocMakerAfzenderInformeel(this ISettingAccessor settings, bool value)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		settings.SetValueOf("DocMakerAfzenderInformeel", value ? "true" : "false");
	}





	/// <summary>
	/// Gets a value indicating whether the property <c>DocMakerDateFormat</c> was configured.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <returns>A value indicating whether the property <c>DocMakerDateFormat</c> was configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool HasDocMakerDateFormat(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.Has("DocMakerDateFormat");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Gets the value of the property <c>DocMakerDateFormat</c>, or <paramref name="defaultValue"/> when the property was not configured.
	/// Returns <c>null</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="defaultValue">The value to return if the property was not set, or <c>null</c> if not specified..</param>
	/// <returns>The value of the property <c>DocMakerDateFormat</c>, or <paramref name="defaultValue"/> when the property was not configured..</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="ValueException">The property value could not be interpreted and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static string GetDocMakerDateFormat(this ISettingAccessor settings, string defaultValue = null)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.ValueOf("DocMakerDateFormat", defaultValue);
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			// Unlike the other getters, this one returns null rather than defaultValue when it
			// fails quietly.
			return null;
		}
	}

	/// <summary>
	/// Sets the value of the property <c>DocMakerDateFormat</c>.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="value">The value.</param>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry.</exception>
	public static void SetDocMakerDateFormat(this ISettingAccessor settings, string value)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}

		settings.SetValueOf("DocMakerDateFormat", value);
	}



	/// <summary>
	/// Gets a value indicating whether the property <c>DocMakerDatumLogIn</c> was configured.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <returns>A value indicating whether the property <c>DocMakerDatumLogIn</c> was configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool HasDocMakerDatumLogin(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.Has("DocMakerDatumLogIn");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Gets the value of the property <c>DocMakerDatumLogIn</c>, or <paramref name="defaultValue"/> when the property was not configured.
	/// Returns <paramref name="defaultValue"/> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="defaultValue">The value to return if the property was not set, or <c>null</c> if not specified.</param>
	/// <returns>The <see cref="DateTime"/> of the property <c>DocMakerDatumLogIn</c>, or <paramref name="defaultValue"/> when the property was not configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="ValueException">The property value could not be interpreted and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static DateTime? GetDocMakerDatumLogin(this ISettingAccessor settings, DateTime? defaultValue = null)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			// A missing value passes null to TryParseExact, which then fails and yields
			// defaultValue.
			var value = settings.ValueOf<string>("DocMakerDatumLogIn", null);
			DateTime dateTime;
			// The format matches the setter, day first without padding, so a date saved as
			// 5-3-2024 reads back as 5 March 2024. Any other layout reads as defaultValue.
			if (DateTime.TryParseExact(value, "d-M-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out dateTime))
			{
				return dateTime;
			}
			return defaultValue;
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return defaultValue;
		}
	}

	/// <summary>
	/// Sets the value of the property <c>DocMakerDatumLogIn</c>.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="value">The value.</param>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry.</exception>
	public static void SetDocMakerDatumLogin(this ISettingAccessor settings, DateTime value)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		// Invariant culture keeps the digits and separators stable across machine locales, so the
		// getter can parse them back.
		var stringValue = value.ToString("d-M-yyyy", CultureInfo.InvariantCulture);
		settings.SetValueOf("DocMakerDatumLogIn", stringValue);
	}





	/// <summary>
	/// Gets a value indicating whether the property <c>DocMakerGroetFormat</c> was configured.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <returns>A value indicating whether the property <c>DocMakerGroetFormat</c> was configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool HasDocMakerGroetFormat(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.Has("DocMakerGroetFormat");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Gets the value of the property <c>DocMakerGroetFormat</c>, or <paramref name="defaultValue"/> when the property was not configured.
	/// Returns <paramref name="defaultValue"/> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="defaultValue">The value to return if the property was not set, or <c>null</c> if not specified..</param>
	/// <returns>The value of the property <c>DocMakerGroetFormat</c>, or <paramref name="defaultValue"/> when the property was not configured..</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="ValueException">The property value could not be interpreted and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static string GetDocMakerGroetFormat(this ISettingAccessor settings, string defaultValue = null)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.ValueOf("DocMakerGroetFormat", defaultValue);
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return defaultValue;
		}
	}

	/// <summary>
	/// Sets the value of the property <c>DocMakerGroetFormat</c>.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="value">The value.</param>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry.</exception>
	public static void SetDocMakerGroetFormat(this ISettingAccessor settings, string value)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}

		settings.SetValueOf("DocMakerGroetFormat", value);
	}

	/// <summary>
	/// Gets a value indicating whether the property <c>DocMakerSjablonenPad</c> was configured.
	/// Returns <c>false</c> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <returns>A value indicating whether the property <c>DocMakerSjablonenPad</c> was configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static bool HasDocMakerSjablonenPad(this ISettingAccessor settings)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		try
		{
			return settings.Has("DocMakerSjablonenPad");
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return false;
		}
	}

	/// <summary>
	/// Gets the value of the property <c>DocMakerSjablonenPad</c>, or <paramref name="defaultValue"/> when the property was not configured.
	/// Returns <paramref name="defaultValue"/> when <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = false(default)</see>, otherwise an exception is thrown.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="expandEnvironmentVariables">(optional) A value indicating whether to replace any environment variables with its value.</param>
	/// <param name="defaultValue">(optional) The value to return if the property was not set, or <c>null</c> if not specified.</param>
	/// <returns>The value of the property <c>DocMakerSjablonenPad</c>, or <paramref name="defaultValue"/> when the property was not configured.</returns>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="R5PathException">An error occurred while accessing the path and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry and <see cref="ConfigService.RaiseException">ConfigService.Current.RaiseException = true</see>.</exception>
	public static string GetDocMakerSjablonenPad(this ISettingAccessor settings, bool expandEnvironmentVariables = true, string defaultValue = null)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}

		try
		{
			// GetPath expands environment variables by default, so the stored text can differ from
			// the returned path.
			return settings.GetPath("DocMakerSjablonenPad", expandEnvironmentVariables, defaultValue);
		}
		catch (Exception) when (!ConfigService.Current.RaiseException)
		{
			return defaultValue;
		}
	}

	/// <summary>
	/// Sets the value of the property <c>DocMakerSjablonenPad</c>.
	/// </summary>
	/// <param name="settings">The settings.</param>
	/// <param name="value">The value.</param>
	/// <exception cref="ArgumentNullException"><paramref name="settings"/> is <c>null</c>.</exception>
	/// <exception cref="RegistryException">An error occurred while accessing the operating system registry.</exception>
	public static void SetDocMakerSjablonenPad(this ISettingAccessor settings, string value)
	{
		if (settings == null)
		{
			throw new ArgumentNullException(nameof(settings));
		}
		// Written through SetPath rather than SetValueOf, to match the GetPath read.
		settings.SetPath("DocMakerSjablonenPad", value);
	}
}
