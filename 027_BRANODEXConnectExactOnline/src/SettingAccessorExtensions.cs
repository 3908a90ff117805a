using System;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.ExactOnline
{
	/// <summary>
	/// Typed access to the connector's stored settings: the division, whether balances are taken after entry
	/// (or only processed entries), and whether the settings hold for all users.
	/// </summary>
	public static class SettingAccessorExtensions
	{
		public static bool HasDivision(this ISettingAccessor settingAccessor)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.Has("Division");
		}

		public static int GetDivision(this ISettingAccessor settingAccessor, int defaultValue = 0)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.ValueOf("Division", defaultValue);
		}

		public static IPropertyAccessor SetDivision(this ISettingAccessor settingAccessor, int value)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.SetValueOf("Division", value);
		}

		public static bool GetAfterEntry(this ISettingAccessor settingAccessor, bool defaultValue = true)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.ValueOf("AfterEntry", defaultValue);
		}

		public static IPropertyAccessor SetAfterEntry(this ISettingAccessor settingAccessor, bool value)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.SetValueOf("AfterEntry", value);
		}

		public static bool GetAllUsers(this ISettingAccessor settingAccessor, bool defaultValue = false)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.ValueOf("AllUsers", defaultValue);
		}

		public static IPropertyAccessor SetAllUsers(this ISettingAccessor settingAccessor, bool value)
		{
			if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
			return settingAccessor.SetValueOf("AllUsers", value);
		}
	}
}
