/*
 * Keeps the last used username in the plugin's settings store under a dedicated key. Reads return
 * an empty string until something is stored.
 */
using Plugin.Settings;
using Plugin.Settings.Abstractions;

namespace HelpDesk.Utils
{
    public static class SettingsUsername
    {
        private static readonly string SettingsDefault = string.Empty;
        private const string LastUsernameSettingsKey = "last_user_key";
        /// <summary>
        /// Fetched again on each get or set.
        /// </summary>
        private static ISettings UserAppSettings => CrossSettings.Current;

        public static string LastUsedUsername
        {
            get => UserAppSettings.GetValueOrDefault(LastUsernameSettingsKey, SettingsDefault);
            set => UserAppSettings.AddOrUpdateValue(LastUsernameSettingsKey, value);
        }
    }
}
