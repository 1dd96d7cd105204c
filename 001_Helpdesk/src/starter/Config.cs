using System;
using System.Configuration;
using System.IO;

namespace updater.checkVersions
{
    static class Config
    {
        /// <summary>
        /// Installationsordner des Helpdesk im AppData des Nutzers (java\, app\ und das Log liegen darin).
        /// </summary>
        public static string HelpdeskBasePath
        {
            get
            {
                string path = Path.Combine(
                    Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                    "Obdalor", "Helpdesk");
                // Bei einer Neuinstallation gibt es den Ordner noch nicht, das Log soll trotzdem geschrieben werden
                Directory.CreateDirectory(path);
                return path;
            }
        }

        /// <summary>
        /// Adresse des Versions-/Download-Dienstes aus der app.config.
        /// </summary>
        public static string VersionServiceUrl
        {
            get { return ConfigurationManager.AppSettings["VersionServiceUrl"]; }
        }
    }
}
