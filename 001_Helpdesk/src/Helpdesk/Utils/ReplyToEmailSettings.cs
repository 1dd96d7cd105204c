/*
 * Stores the last used reply-to value through the cross-platform settings plugin under its own
 * key. Reads give an empty string until something is written.
 */
using Plugin.Settings;
using Plugin.Settings.Abstractions;

namespace HelpDesk.Utils
{
    public class ReplyToEmailSettings
    {
        private static readonly string SettingsDefault = string.Empty;
        private const string LastReplyToSettingsKey = "last_ReplyTo_key";
        /// <summary>
        /// Resolved again on every access rather than cached.
        /// </summary>
        private static ISettings UserAppSettings => CrossSettings.Current;

        public static string LastUsedReplyTo
        {
            get => UserAppSettings.GetValueOrDefault(LastReplyToSettingsKey, SettingsDefault);
            set => UserAppSettings.AddOrUpdateValue(LastReplyToSettingsKey, value);
        }
    }
}
