/*
 * Launches the bundled Java client and, separately, a downloaded updater executable, both with the
 * shared static JavaArgs appended to their arguments. startAndHide runs javaw.exe from the
 * "java\bin" folder with Helpdesk.jar in the "app" folder, both under Config.HelpdeskBasePath, and
 * blocks until that process exits. It then ends the WinForms application whether the client ran,
 * failed or was already running. startUpdater starts the updater and returns at once without
 * waiting. JavaArgs must be filled before either launcher is called.
 */
using helpdesk_updater.Helper;
using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using updater.checkVersions;

namespace helpdesk.Helper
{
    static class Starter
    {
        /// <summary>
        /// Java starten
        /// </summary>
        public static void startAndHide()
        {
            string javawPath = Path.Combine(Config.HelpdeskBasePath, "java", "bin", "javaw.exe");
            string dir = Path.Combine(Config.HelpdeskBasePath, "app");
            ProcessStartInfo psi = new ProcessStartInfo
            {
                FileName = javawPath,
                Arguments = "-jar Helpdesk.jar " + JavaArgs,
                WorkingDirectory = dir,
                UseShellExecute = false
            };



            // Helpdesk starten
            try
            {
                // When a client is already running, no second one is started and only a warning is
                // logged.
                if (!JavaFinder.IsHelpdeskRunning())
                {
                    string strProcessStartInfos = "FileName: " + psi.FileName + ", Arguments: " + psi.Arguments + ", " + $"WorkingDirectory: {psi.WorkingDirectory}, UseShellExecute: {psi.UseShellExecute}";
                    logger.Info("Starte Java-Helpdesk: " + strProcessStartInfos);
                    Process process = Process.Start(psi);
                    process.WaitForExit();  // Warte bis der Java Prozess beendet wird, da der Starter läuft bis der Exitcode gesendet wird
                    logger.Info($"Java-Helpdesk ExitCode: {process.ExitCode}");
                }
                else
                {
                    logger.Warn("Helpdesk ist schon gestartet");
                }


            }
            catch (Exception ex)
            {
                logger.Error("Helpdesk konnte nicht gestartet werden: ", ex);
                MessageBox.Show("Helpdesk konnte nicht gestartet werden: " + ex.Message, "Helpdesk nicht gestartet", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }

            // Reached on every path: after the client exits, after a start failure, or when a
            // client was already running.
            Application.Exit(); 

        }

        private static readonly Logger logger = new Logger("Starter");
        /// <summary>
        /// Program sets this to the leftover command-line arguments before any launch, so the
        /// client and the updater receive the same pass-through arguments.
        /// </summary>
        public static String JavaArgs = "";

        public static void startUpdater(String srcFile, bool onlyUpdate = false)
        {
            // A null string concatenates as empty: with JavaArgs "-x", onlyUpdate true gives
            // "--update -x" and false gives "-x".
            string javaArgs = (onlyUpdate ? "--update " : null) + JavaArgs;
            
            ProcessStartInfo psi = new ProcessStartInfo
            {
                FileName = srcFile,
                Arguments = javaArgs,
                WorkingDirectory = Path.GetDirectoryName(srcFile),
                UseShellExecute = false
            };
            string strProcessStartInfos = "FileName: " + psi.FileName + ", Arguments: " + psi.Arguments + ", " + $"WorkingDirectory: {psi.WorkingDirectory}, UseShellExecute: {psi.UseShellExecute}";
            logger.Info("Starte Updater: " + strProcessStartInfos);

            // The process is not awaited, so the caller continues and ends while the updater is
            // still running.
            Process.Start(psi);

        }

    }
}
