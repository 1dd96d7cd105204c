/*
 * Decides whether the JRE and the Helpdesk application need an update by comparing versions read
 * from files under the install folder with those from a JSON version service. FetchRemoteVersions
 * and GetLocalVersions fill the instance fields that JreNeedsUpdate and HelpdeskNeedsUpdate read,
 * so both should run first: without a fetch the checks return false, and without local versions a
 * fetched version counts as needing an install. The service also supplies the updater's download
 * URL and hash.
 */
using helpdesk_updater.Helper;
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Http;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Threading.Tasks;

namespace updater.checkVersions
{
    /// <summary>
    /// Vergleicht die lokal installierten Versionen (JRE und Helpdesk) mit denen des Versionsdienstes.
    /// </summary>
    class VersionChecker
    {
        /// <summary>
        /// Compared with == against the remote version, so only an exact, case-sensitive match
        /// suppresses that update.
        /// </summary>
        private readonly string ignoreJreVersion;
        private readonly string ignoreHelpdeskVersion;

        private string remoteJreVersion;
        private string remoteHelpdeskVersion;
        private string localJreVersion;
        private string localHelpdeskVersion;

        public string RemoteUpdaterUrl { get; private set; }
        public string RemoteUpdaterHash { get; private set; }

        private static readonly Logger logger = new Logger("VersionChecker");

        /// <summary>
        /// Die übergebenen Versionen werden ignoriert, d.h. sie lösen kein Update aus.
        /// </summary>
        public VersionChecker(string ignoreJreVersion, string ignoreHelpdeskVersion)
        {
            this.ignoreJreVersion = ignoreJreVersion;
            this.ignoreHelpdeskVersion = ignoreHelpdeskVersion;
        }

        [DataContract]
        private class RemoteVersions
        {
            [DataMember(Name = "jreVersion")] public string JreVersion;
            [DataMember(Name = "helpdeskVersion")] public string HelpdeskVersion;
            [DataMember(Name = "updaterUrl")] public string UpdaterUrl;
            [DataMember(Name = "updaterHash")] public string UpdaterHash;
        }

        /// <summary>
        /// Aktuelle Versionen und den Updater-Download vom Versionsdienst holen.
        /// </summary>
        public async Task FetchRemoteVersions()
        {
            // A relative Uri replaces the last path segment unless the base ends in a slash: a
            // base path /api/ gives /api/versions, but /api gives /versions; a missing setting
            // makes new Uri throw.
            string url = new Uri(new Uri(Config.VersionServiceUrl), "versions").ToString();
            logger.Info("Hole Versionen von: " + url);
            using (HttpClient client = new HttpClient())
            {
                client.Timeout = TimeSpan.FromSeconds(30);
                byte[] body = await client.GetByteArrayAsync(url);
                RemoteVersions remote;
                using (MemoryStream ms = new MemoryStream(body))
                {
                    // Absent JSON keys leave their fields null, and needsUpdate then returns false
                    // for that component.
                    remote = (RemoteVersions)new DataContractJsonSerializer(typeof(RemoteVersions)).ReadObject(ms);
                }
                remoteJreVersion = remote.JreVersion;
                remoteHelpdeskVersion = remote.HelpdeskVersion;
                RemoteUpdaterUrl = remote.UpdaterUrl;
                RemoteUpdaterHash = remote.UpdaterHash;
            }
            logger.Info($"Remote-Versionen: JRE {remoteJreVersion}, Helpdesk {remoteHelpdeskVersion}");
        }

        /// <summary>
        /// Lokale Versionen lesen: JRE aus java\release, Helpdesk aus app\version.txt.
        /// Fehlt eine Datei, ist die Komponente nicht installiert (Version null).
        /// </summary>
        public void GetLocalVersions()
        {
            string releaseFile = Path.Combine(Config.HelpdeskBasePath, "java", "release");
            localJreVersion = null;
            if (File.Exists(releaseFile))
            {
                Dictionary<string, string> values = new Dictionary<string, string>();
                foreach (string line in File.ReadAllLines(releaseFile))
                {
                    int pos = line.IndexOf('=');
                    if (pos > 0)
                    {
                        // A line without '=' or starting with it is skipped; the value loses
                        // surrounding spaces and double quotes, so JAVA_VERSION="21.0.3" stores
                        // 21.0.3, and a repeated key keeps its last value.
                        values[line.Substring(0, pos).Trim()] = line.Substring(pos + 1).Trim().Trim('"');
                    }
                }
                // JAVA_RUNTIME_VERSION enthält die Build-Nummer (z.B. 22.1.2+6)
                if (!values.TryGetValue("JAVA_RUNTIME_VERSION", out localJreVersion))
                {
                    // If neither key exists TryGetValue leaves the version null, so the JRE counts
                    // as not installed.
                    values.TryGetValue("JAVA_VERSION", out localJreVersion);
                }
            }

            string versionFile = Path.Combine(Config.HelpdeskBasePath, "app", "version.txt");
            // Trim drops a trailing newline; an empty file gives an empty string, not null, so it
            // is compared like any other version.
            localHelpdeskVersion = File.Exists(versionFile) ? File.ReadAllText(versionFile).Trim() : null;
            logger.Info($"Lokale Versionen: JRE {localJreVersion ?? "-"}, Helpdesk {localHelpdeskVersion ?? "-"}");
        }

        public bool JreNeedsUpdate()
        {
            return needsUpdate("JRE", localJreVersion, remoteJreVersion, ignoreJreVersion);
        }

        public bool HelpdeskNeedsUpdate()
        {
            return needsUpdate("Helpdesk", localHelpdeskVersion, remoteHelpdeskVersion, ignoreHelpdeskVersion);
        }

        private static bool needsUpdate(string what, string local, string remote, string ignore)
        {
            if (string.IsNullOrEmpty(remote))
            {
                return false;
            }
            if (remote == ignore)
            {
                logger.Info($"{what}-Version {remote} wird ignoriert");
                return false;
            }
            // A missing local version always wants an update; otherwise only a strictly newer
            // remote does, so an older remote never downgrades.
            if (local == null || compareVersions(remote, local) > 0)
            {
                logger.Info($"{what} braucht ein Update: {local ?? "-"} -> {remote}");
                return true;
            }
            return false;
        }

        /// <summary>
        /// Vergleicht Versionen wie 22.1.2+6 oder 2.1.1 Teil für Teil als Zahlen.
        /// </summary>
        private static int compareVersions(string a, string b)
        {
            // Example: 22.1.2+6 against 22.1.2 splits into 22,1,2,6 and 22,1,2; the missing part
            // counts as 0, so the fourth step returns a positive value. Numbers compare by value
            // (10 beats 9); if either part is not a number the two parts compare ordinally,
            // character by character.
            string[] pa = a.Split('.', '+', '-', '_');
            string[] pb = b.Split('.', '+', '-', '_');
            for (int i = 0; i < Math.Max(pa.Length, pb.Length); i++)
            {
                string sa = i < pa.Length ? pa[i] : "0";
                string sb = i < pb.Length ? pb[i] : "0";
                int c;
                if (long.TryParse(sa, out long na) && long.TryParse(sb, out long nb))
                {
                    c = na.CompareTo(nb);
                }
                else
                {
                    c = string.CompareOrdinal(sa, sb);
                }
                if (c != 0)
                {
                    return c;
                }
            }
            return 0;
        }
    }
}
