/*
 * Persists the last used email through the settings plugin. Its key differs from the other
 * settings classes, so the values don't overwrite each other, and reads return an empty string
 * until the value is set.
 */
using Plugin.Settings;
using Plugin.Settings.Abstractions;

namespace HelpDesk.Utils
{

  public static class Settings
  {
    
    private static readonly string SettingsDefault = string.Empty;
    private const string LastEmailSettingsKey = "last_email_key";

    private static ISettings AppSettings => CrossSettings.Current;

    public static string LastUsedEmail
    {
      get => AppSettings.GetValueOrDefault(LastEmailSettingsKey, SettingsDefault);
      set => AppSettings.AddOrUpdateValue(LastEmailSettingsKey, value);
    }
  }
}
