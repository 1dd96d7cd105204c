/*
 * Entry point of the starter. It rotates the log file and sends all Trace output to it. It then
 * takes a per-user named mutex so that only one starter runs per user at a time. Starter flags are
 * removed from the command line, and the remaining arguments go to Starter.JavaArgs. With --start
 * the client is launched directly; otherwise Main runs the version check and the update logic. The
 * mutex stays held until that whole run ends, including the time spent waiting for the Java client
 * to exit.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Security.Principal;
using System.Threading;
using System.Windows.Forms;
using helpdesk_updater.Helper;
using helpdesk.Helper;
using updater.checkVersions;

namespace starter
{
    static class Program
    {
        private static Logger logger;
        /// <summary>
        /// These three are filled only by parseArgs and keep null or false when their flag is
        /// absent.
        /// </summary>
        private static string jreVersion = null;
        private static string helpdeskVersion = null;
        private static bool justStart = false;
        /// <summary>
        /// Der Haupteinstiegspunkt für die Anwendung.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            // Log-DAtei
            string logPath = Path.Combine(Config.HelpdeskBasePath, "helpdesk_starter.log");

            // Wenn Datei größer als 5 MB, dann umbenennen als altes Log
            if (File.Exists(logPath))
            {
                var fileInfo = new FileInfo(logPath);
                // The limit is 5 * 1024 * 1024 = 5,242,880 bytes; only one older generation is
                // kept.
                if (fileInfo.Length > 5 * 1024 * 1024) // 5 MB
                {
                    string backupPath = logPath + ".old";

                    if (File.Exists(backupPath))
                    {
                        // File.Move throws when the target exists, so the previous backup is
                        // deleted first.
                        File.Delete(backupPath); // alte .old löschen
                    }

                    File.Move(logPath, backupPath);
                }
            }

            // FileStream erstellen
            var writer = new TextWriterTraceListener(logPath);
            // Clearing removes the default listener, so Trace output goes only to the log file.
            Trace.Listeners.Clear();          // alle anderen Listener entfernen
            Trace.Listeners.Add(writer);      // Neuen Listener hinzufügen
            Trace.AutoFlush = true;




            // Log starten
            logger = new Logger("Helpdesk_Starter");

            // Eindeutigen Mutex-Namen mit SID generieren
            string sid = Type.GetType("Mono.Runtime") != null ? Environment.UserName : WindowsIdentity.GetCurrent().User?.Value; // Mono kennt User (SID) nicht
            // The Local\ prefix limits the name to the current session, and the user part makes it
            // unique per user.
            string mutexName = $@"Local\HelpdeskStarter_{sid}";
            bool createdNew;


            // initiallyOwned is true, so createdNew is false when another process already created
            // this name; disposal at the end of the using block releases it only after Main has
            // finished.
            using (var mutex = new Mutex(true, mutexName, out createdNew))
            {
                logger.Info("Gestartet mit: " + string.Join(" ", args));
                if (!createdNew)
                {
                    string appName = "Helpdesk";
                    MessageBox.Show("Helpdesk läuft bereits",
                                appName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning);
                    // A second starter exits here, before arguments are parsed or anything is
                    // launched.
                    return;
                }
                // Argumente parsen
                string[] restArgs = parseArgs(args);
                // This must be set before startAndHide or Main runs, because both launchers read
                // it.
                Starter.JavaArgs = String.Join(" ", restArgs);
                if (justStart)
                {
                    Starter.startAndHide();
                    return;
                }
                // The constructor does all the work synchronously, so the mutex stays held while
                // it runs.
                new Main(jreVersion, helpdeskVersion);
            }

        }

        /// <summary>
        /// Example: ["--jreVersion", "22.1.2+6", "-foo", "--start"] sets jreVersion, sets justStart
        /// and returns ["-foo"]. When a flag is repeated, the last value wins.
        /// </summary>
        private static string[] parseArgs(string[] args)
        {
            List<string> restArgs = new List<string>();
            // Only arguments that are no starter flag or flag value are passed on, in their order.
            for (int i = 0; i < args.Length; i++)
            {
                switch (args[i])
                {
                    // --jreVersion 22.1.2+6
                    case "--jreVersion":
                        // A value flag given as the last argument, with no value after it, is
                        // dropped and not passed on.
                        if (i + 1 < args.Length)
                        {
                            i++;
                            jreVersion = args[i];
                        }
                        break;
                    // --helpdeskVersion 2.1.1
                    case "--helpdeskVersion":
                        if (i + 1 < args.Length)
                        {
                            i++;
                            helpdeskVersion = args[i];
                        }
                        break;
                    // --start : startet das Programm sofort
                    case "--start":
                        justStart = true;
                        break;
                    default:
                        restArgs.Add(args[i]);
                        break;
                }
            }
            return restArgs.ToArray();
        }
    }
}
