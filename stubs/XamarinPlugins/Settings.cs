// Stand-in for the Xam.Plugins.Settings plug-in (Plugin.Settings), which no package registry serves.
// Keeps the values in a small key=value file in the user's local application data folder.
using System;
using System.Collections.Generic;
using System.IO;

namespace Plugin.Settings.Abstractions
{
    public interface ISettings
    {
        /// <summary>
        /// Only string values exist here; the plug-in's ISettings also has overloads for numbers,
        /// bool, Guid and DateTime.
        /// </summary>
        string GetValueOrDefault(string key, string defaultValue, string fileName = null);
        bool AddOrUpdateValue(string key, string value, string fileName = null);
    }
}

namespace Plugin.Settings
{
    using Plugin.Settings.Abstractions;

    public static class CrossSettings
    {
        static readonly Lazy<ISettings> implementation = new Lazy<ISettings>(() => new FileSettings());
        public static ISettings Current => implementation.Value;
    }

    class FileSettings : ISettings
    {
        readonly object gate = new object();

        static string PathOf(string fileName) => Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
            (fileName ?? "settings") + ".prefs");

        static Dictionary<string, string> Read(string file)
        {
            var values = new Dictionary<string, string>();
            if (File.Exists(file))
                foreach (var line in File.ReadAllLines(file))
                {
                    int eq = line.IndexOf('=');
                    if (eq > 0) values[line.Substring(0, eq)] = Uri.UnescapeDataString(line.Substring(eq + 1));
                }
            return values;
        }

        public string GetValueOrDefault(string key, string defaultValue, string fileName = null)
        {
            lock (gate)
                return Read(PathOf(fileName)).TryGetValue(key, out var v) ? v : defaultValue;
        }

        public bool AddOrUpdateValue(string key, string value, string fileName = null)
        {
            lock (gate)
            {
                var file = PathOf(fileName);
                var values = Read(file);
                values[key] = value ?? "";
                Directory.CreateDirectory(Path.GetDirectoryName(file));
                var lines = new List<string>();
                foreach (var kv in values) lines.Add(kv.Key + "=" + Uri.EscapeDataString(kv.Value));
                File.WriteAllLines(file, lines);
                return true;
            }
        }
    }
}
