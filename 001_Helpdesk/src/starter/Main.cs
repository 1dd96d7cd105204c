/*
 * Decides at start-up whether to update or to launch the client. It fetches the remote versions
 * and reads the local ones. If the client is already running it does nothing; if the JRE or the
 * helpdesk is outdated it downloads the updater and launches it; otherwise it starts the installed
 * client. The constructor runs all of this synchronously and blocks until it completes. A failed
 * version check falls back to starting the client. A failed download shows a message and starts
 * nothing, while a failure to launch the updater falls back to starting the client.
 */
using helpdesk_updater.Helper;
using helpdesk.Helper;
using System;
using System.Threading.Tasks;
using updater.checkVersions;
using System.Windows.Forms;
using System.IO;
using MessageBox = System.Windows.Forms.MessageBox;

namespace starter
{
    class Main
    {
        private VersionChecker versionChecker;

        public Main(string ignoreJREVersion, string ignoreHelpdeskVersion)
        {
            logger.Info("Helpdesk_starter gestartet");
            // Both values come from the --jreVersion and --helpdeskVersion flags and are null when
            // a flag was not given; they are handed to VersionChecker unchanged.
            versionChecker = new VersionChecker(ignoreJREVersion, ignoreHelpdeskVersion);
            // Async-Methode starten
            InitializeAsync().GetAwaiter().GetResult();
        }
        /// <summary>
        /// The remote fetch comes first; the two NeedsUpdate checks use both the remote and the
        /// local data.
        /// </summary>
        private async Task InitializeAsync()
        {


            try
            {
                // Remote-Versionsinfos holen
                await versionChecker.FetchRemoteVersions();
                versionChecker.GetLocalVersions();

                // Nothing is launched here, so the starter simply ends while the running client
                // keeps going.
                if (JavaFinder.IsHelpdeskRunning())
                {
                    logger.Info("Helpdesk läuft bereits");
                }
                else if (versionChecker.JreNeedsUpdate() || versionChecker.HelpdeskNeedsUpdate())
                {
                    // When the executable runs inside the AppData app folder, isNewInstall is
                    // false and the updater gets "--update". When it runs from anywhere else, it
                    // is treated as a new install and gets no flag.
                    await DownloadAndRunUpdater(!isNewInstall());
                }
                else // Alle Versionen sind aktuell
                {
                    StartAndHide(0);
                }

            }
            catch (Exception ex)
            {
                logger.Error("Update/Install fehlgeschlagen: ", ex);
                // Without version information the installed client is started as it is.
                StartAndHide(0);
            }
        }

        private async Task DownloadAndRunUpdater(bool onlyUpdate)
        {
            Downloader dl = new Downloader();
            string filePath = "";

            try
            {
                // A missing URL is raised as an exception so it takes the same message-box path as
                // a failed download.
                if (versionChecker.RemoteUpdaterUrl == null)
                {
                    throw new Exception("Keinen Download Link von der API bekommen");
                }
                logger.Info("Downloade Updater");
                string ret = await dl.download(versionChecker.RemoteUpdaterUrl, versionChecker.RemoteUpdaterHash);
                // download is expected to return the local file path, or null when no valid file
                // was obtained.
                if (ret == null)
                {
                    throw new Exception("Download hat keine gültige Datei heruntergeladen");
                }
                logger.Info("Updater heruntergeladen nach: " + ret);
                filePath = ret;
            }
            catch (Exception ex)
            {
               
                logger.Error("Update konnte nicht gestartet werden", ex);
                MessageBox.Show(
                    ex.Message,
                    "Download Fehler",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error
                );
                // Returns without starting the client, so after a download error no client runs.
                return;
            }
            try
            {
                Starter.startUpdater(filePath, onlyUpdate);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Updater konnte nicht gestartet werden: " + ex.Message, "Update nicht gestartet", MessageBoxButtons.OK, MessageBoxIcon.Warning);

                logger.Error("Updater konnte nicht gestartet werden", ex);
                // Falls back to starting the current installation when the updater cannot be
                // launched.
                StartAndHide(0);
            }



        }
        private void StartAndHide(int delaySeconds = 0)
        {
            // Blocks until the Java process exits and then ends the application.
            Starter.startAndHide();
        }



        private static readonly Logger logger = new Logger("Main");
        /// <summary>
        /// Returns true when the executable folder does not lie in or under the per-user AppData
        /// "Obdalor\Helpdesk\app" path, compared ignoring case.
        /// </summary>
        public static bool isNewInstall()
        {
            // Pfad des aktuellen Programms
            string appPath = Path.GetDirectoryName(Application.ExecutablePath);

            // Nutzerspezifischer AppData-Zielpfad
            string targetEmbedded = Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                "Obdalor", "Helpdesk", "app"
            );

            // Saubere Vergleichspfade
            string normalizedAppPath = Path.GetFullPath(appPath).TrimEnd(Path.DirectorySeparatorChar);
            // TrimEnd removes a trailing separator, so appending one below always produces exactly
            // one.
            string normalizedTargetEmbedded = Path.GetFullPath(targetEmbedded).TrimEnd(Path.DirectorySeparatorChar);

            // Prüfen, ob aktuelles Verzeichnis im Ziel liegt
            bool isOutsideTargetEmbedded = !(normalizedAppPath + Path.DirectorySeparatorChar).StartsWith(normalizedTargetEmbedded + Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase);

            return isOutsideTargetEmbedded;
        }
    }



}
