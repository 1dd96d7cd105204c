using System;
using System.Diagnostics;
using System.IO;
using updater.checkVersions;

namespace helpdesk_updater.Helper
{
    static class JavaFinder
    {
        /// <summary>
        /// Prüft, ob das javaw.exe des Helpdesk (unter HelpdeskBasePath\java\bin) in einem Prozess läuft.
        /// </summary>
        public static bool IsHelpdeskRunning()
        {
            string javawPath = Path.GetFullPath(Path.Combine(Config.HelpdeskBasePath, "java", "bin", "javaw.exe"));
            int ownId = Process.GetCurrentProcess().Id;
            foreach (Process process in Process.GetProcesses())
            {
                try
                {
                    if (process.Id == ownId)
                    {
                        continue;
                    }
                    foreach (ProcessModule module in process.Modules)
                    {
                        if (!string.Equals(module.ModuleName, "javaw.exe", StringComparison.OrdinalIgnoreCase))
                        {
                            continue;
                        }
                        // Unter Mono nennt FileName den Laufzeit-Host statt der geladenen Datei; deren Pfad steht dann in /proc/<id>/maps
                        if (module.FileName.EndsWith("javaw.exe", StringComparison.OrdinalIgnoreCase)
                            ? string.Equals(Path.GetFullPath(module.FileName), javawPath, StringComparison.OrdinalIgnoreCase)
                            : File.ReadAllText("/proc/" + process.Id + "/maps").Contains(" " + javawPath + "\n"))
                        {
                            return true;
                        }
                    }
                }
                catch (Exception)
                {
                    // Prozess ist beendet oder gehört einem anderen Nutzer
                }
                finally
                {
                    process.Dispose();
                }
            }
            return false;
        }
    }
}
