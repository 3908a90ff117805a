using System.Configuration;

namespace BRANODEX.Properties
{
  /// <summary>
  /// The user settings of the base library: where the suite keeps its configuration.
  /// </summary>
  public sealed class Settings : ApplicationSettingsBase
  {
    public static Settings Default { get; } = (Settings)Synchronized(new Settings());

    [UserScopedSetting]
    [DefaultSettingValue(@"C:\BRANODEX")]
    public string ConfigPath
    {
      get { return (string)this[nameof(ConfigPath)]; }
      set { this[nameof(ConfigPath)] = value; }
    }
  }
}
