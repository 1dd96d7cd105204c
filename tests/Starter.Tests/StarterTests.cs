using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using Xunit;

namespace Starter.Tests
{
    public class StarterTests
    {
        // --start launches the client with the leftover arguments and logs its exit code.
        [Fact]
        public void StartFlagLaunchesClientAndLogsExitCode()
        {
            using (var run = new StarterRun(exitCode: 3))
            {
                Assert.Equal(0, run.Run("--start -x foo"));
                Assert.Equal(new[] { "javaw.exe|" + Path.Combine(run.BasePath, "app") + "|-jar Helpdesk.jar -x foo" }, run.Calls);
                Assert.Contains("Java-Helpdesk ExitCode: 3", run.Log);
            }
        }

        // With current versions the client starts and no updater is fetched, also while another installation's client runs.
        [Fact]
        public void CurrentVersionsStartTheClient()
        {
            using (var other = new StarterRun(waitSeconds: 30))
            using (var otherClient = other.StartClient())
            using (var run = new StarterRun())
            {
                run.Serve("22.0.2+9", "2.1.1");
                run.Run("-x");
                otherClient.Kill();
                Assert.Equal(new[] { "javaw.exe|" + Path.Combine(run.BasePath, "app") + "|-jar Helpdesk.jar -x" }, run.Calls);
                Assert.False(File.Exists(Path.Combine(run.Temp, "helpdesk_updater.exe")));
            }
        }

        // A newer remote version downloads the updater, checks its hash and starts it instead of the client.
        [Fact]
        public void NewerVersionDownloadsAndStartsUpdater()
        {
            using (var run = new StarterRun())
            {
                run.Serve("22.0.2+9", "2.2.0");
                run.Run("-x");
                Assert.Equal(File.ReadAllBytes(run.UpdaterFile), File.ReadAllBytes(Path.Combine(run.Temp, "helpdesk_updater.exe")));
                Assert.Equal(new[] { "helpdesk_updater.exe|" + run.Temp + "|-x" }, WaitForCalls(run, 1));
            }
        }

        // A download whose hash does not match shows the error box and starts nothing.
        [Fact]
        public void WrongHashShowsErrorAndStartsNothing()
        {
            using (var run = new StarterRun())
            {
                run.Serve("23.0.1+11", "2.1.1");
                File.AppendAllText(run.UpdaterFile, "changed after publishing");
                using (var p = run.Start("-x"))
                {
                    Assert.True(StarterRun.CloseBox("Download Fehler"), "no error box");
                    StarterRun.Finish(p);
                }
                Assert.Empty(run.Calls);
                Assert.False(File.Exists(Path.Combine(run.Temp, "helpdesk_updater.exe")));
                Assert.Contains("Download hat keine gültige Datei heruntergeladen", run.Log);
            }
        }

        // A second starter while the first one runs shows the warning and starts nothing.
        [Fact]
        public void SecondStarterShowsWarning()
        {
            using (var run = new StarterRun(waitSeconds: 8))
            using (var first = run.Start("--start one"))
            {
                WaitForCalls(run, 1);
                using (var second = run.Start("--start two"))
                {
                    Assert.True(StarterRun.CloseBox("Helpdesk"), "no warning box");
                    StarterRun.Finish(second);
                }
                StarterRun.Finish(first);
                Assert.Equal(new[] { "javaw.exe|" + Path.Combine(run.BasePath, "app") + "|-jar Helpdesk.jar one" }, run.Calls);
            }
        }

        // Started from the install folder under AppData, the updater is told to update only.
        [Fact]
        public void StarterInInstallFolderPassesUpdateToUpdater()
        {
            using (var run = new StarterRun())
            {
                string installed = Path.Combine(run.BasePath, "app");
                File.Copy(Path.Combine(run.ExeDir, "helpdesk_starter.exe"), Path.Combine(installed, "helpdesk_starter.exe"));
                File.Copy(Path.Combine(run.ExeDir, "helpdesk_starter.exe.config"), Path.Combine(installed, "helpdesk_starter.exe.config"));
                run.Serve("22.0.2+9", "2.2.0");
                using (var p = run.Start("-x", installed))
                    StarterRun.Finish(p);
                Assert.Equal(new[] { "helpdesk_updater.exe|" + run.Temp + "|--update -x" }, WaitForCalls(run, 1));
            }
        }

        // A folder whose name only begins like the install folder is a new install.
        [Fact]
        public void FolderBesideInstallFolderIsNewInstall()
        {
            using (var run = new StarterRun(exeDir: Path.Combine("config", "Obdalor", "Helpdesk", "app2")))
            {
                run.Serve("22.0.2+9", "2.2.0");
                run.Run("-x");
                Assert.Equal(new[] { "helpdesk_updater.exe|" + run.Temp + "|-x" }, WaitForCalls(run, 1));
            }
        }

        // The version given with --helpdeskVersion is ignored; flags and their values leave the client's
        // arguments, the other arguments keep their order.
        [Fact]
        public void IgnoredVersionStartsClientWithArgumentsInOrder()
        {
            using (var run = new StarterRun())
            {
                run.Serve("22.0.2+9", "2.2.0");
                run.Run("a 2.2.0 b --helpdeskVersion 2.2.0");
                Assert.Equal(new[] { "javaw.exe|" + Path.Combine(run.BasePath, "app") + "|-jar Helpdesk.jar a 2.2.0 b" }, run.Calls);
            }
        }

        // Versions compare part by part as numbers: 2.9.0 is older than 2.10.0, 22.0.2+10 newer than 22.0.2+9.
        [Fact]
        public void VersionsCompareAsNumbers()
        {
            using (var run = new StarterRun(jre: "22.0.2+9", helpdesk: "2.10.0"))
            {
                run.Serve("22.0.2+9", "2.9.0");
                run.Run("");
                Assert.Single(run.Calls, c => c.StartsWith("javaw.exe|"));
            }
            using (var run = new StarterRun(jre: "22.0.2+9", helpdesk: "2.10.0"))
            {
                run.Serve("22.0.2+10", "2.10.0");
                run.Run("");
                Assert.Single(WaitForCalls(run, 1), c => c.StartsWith("helpdesk_updater.exe|"));
            }
        }

        // Without an answer from the version service the failure is logged and the installed client starts.
        [Fact]
        public void UnreachableServiceStartsInstalledClient()
        {
            using (var run = new StarterRun())
            {
                Assert.Equal(0, run.Run("-x"));
                Assert.Equal(new[] { "javaw.exe|" + Path.Combine(run.BasePath, "app") + "|-jar Helpdesk.jar -x" }, run.Calls);
                Assert.Contains("Update/Install fehlgeschlagen", run.Log);
            }
        }

        // A client that already runs from the install folder is not started again, nor updated.
        [Fact]
        public void RunningClientIsNotStartedAgain()
        {
            using (var run = new StarterRun(waitSeconds: 5))
            {
                run.Serve("22.0.2+9", "2.2.0");
                using (var client = run.StartClient())
                {
                    run.Run("-x");
                    client.WaitForExit();
                }
                Assert.Empty(run.Calls);
                Assert.Contains("Helpdesk läuft bereits", run.Log);
                Assert.False(File.Exists(Path.Combine(run.Temp, "helpdesk_updater.exe")));
            }
        }

        // An updater that cannot be started is reported, and the installed client starts instead.
        [Fact]
        public void UpdaterThatCannotStartFallsBackToClient()
        {
            using (var run = new StarterRun())
            {
                File.WriteAllText(run.UpdaterFile, "no program");
                run.Serve("22.0.2+9", "2.2.0");
                using (var p = run.Start("-x"))
                {
                    Assert.True(StarterRun.CloseBox("Update nicht gestartet"), "no warning box");
                    StarterRun.Finish(p);
                }
                Assert.Equal(new[] { "javaw.exe|" + Path.Combine(run.BasePath, "app") + "|-jar Helpdesk.jar -x" }, run.Calls);
            }
        }

        // A missing client runtime is reported in a box, and the starter ends.
        [Fact]
        public void MissingRuntimeIsReported()
        {
            using (var run = new StarterRun())
            {
                File.Delete(Path.Combine(run.BasePath, "java", "bin", "javaw.exe"));
                using (var p = run.Start("--start"))
                {
                    Assert.True(StarterRun.CloseBox("Helpdesk nicht gestartet"), "no warning box");
                    StarterRun.Finish(p);
                }
                Assert.Contains("Helpdesk konnte nicht gestartet werden", run.Log);
            }
        }

        // A log over 5 MB is kept as .old (replacing an older one) and a new log begins.
        [Fact]
        public void LargeLogIsRotated()
        {
            using (var run = new StarterRun())
            {
                string log = Path.Combine(run.BasePath, "helpdesk_starter.log");
                File.WriteAllText(log + ".old", "older");
                File.WriteAllText(log, new string('x', 5 * 1024 * 1024 + 1));
                run.Run("--start");
                Assert.Equal(5 * 1024 * 1024 + 1, new FileInfo(log + ".old").Length);
                Assert.Matches(@"^\d{4}-\d\d-\d\d ", run.Log);
            }
        }

        // The updater is started without waiting: wait here until it has written its line.
        static string[] WaitForCalls(StarterRun run, int count)
        {
            DateTime until = DateTime.Now.AddSeconds(30);
            while (run.Calls.Length < count && DateTime.Now < until) Thread.Sleep(100);
            return run.Calls;
        }
    }
}
