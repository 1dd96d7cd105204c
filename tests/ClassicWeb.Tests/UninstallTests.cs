/*
 * Drives the uninstall survey end to end. An anonymous client posts an answer tagged with a random
 * version string, and the test polls the mail folder for a new file naming that version. An admin
 * then checks the report, and a second visit without Language is checked directly in the database.
 * The random version lets every check pick out this run's data among whatever earlier runs left
 * behind.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The uninstall survey add-in: the uninstaller opens Uninstall.aspx, the answer is stored,
    // mailed (SMTP sink) and listed in the uninstall report.
    public class UninstallTests
    {
        [Fact]
        public void UninstallSurvey_IsMailedAndListedInItsReport()
        {
            string mailDir = Site.MailDir();
            Directory.CreateDirectory(mailDir);
            // Files already in the folder are remembered so that only mails written after this
            // point are read.
            HashSet<string> before = new HashSet<string>(Directory.GetFiles(mailDir));
            string version = "9." + new Random().Next(1000, 9999);
            SiteClient s = Site.Open();
            s.Get("Uninstall.aspx?Language=English&Version=" + version);
            s.Submit(new Dictionary<string, string> { { "Note", "too slow " + version }, { "Email", "leaver@example.com" }, { "CheckBoxWhy1", "on" } }, "Save");

            Assert.DoesNotContain("Error", s.Html);
            string mail = null;
            // The mail may be written after the response has returned, so the folder is polled up
            // to 50 times, 100 ms apart (about five seconds), before the test fails.
            for (int i = 0; i < 50 && mail == null; i++)
            {
                mail = Directory.GetFiles(mailDir).Where(f => !before.Contains(f)).Select(File.ReadAllText)
                    .FirstOrDefault(t => t.Contains("Subject: Uninstall Feedback") && t.Contains(version));
                if (mail == null) Thread.Sleep(100);
            }
            Assert.NotNull(mail);

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("AddIns/Uninstall/Report.aspx");
            Assert.Contains(version, admin.Html);
            Assert.Contains("too slow " + version, admin.Html);

            // without the Language parameter the survey opens in English and is stored
            SiteClient plain = Site.Open();
            plain.Get("Uninstall.aspx?Version=" + version + "b");
            Assert.Equal(200, plain.Status);
            Assert.Equal("1", Site.Row("select count(*) from TUninstall where UNINSTALL_VERSION = '" + version + "b'"));
        }
    }
}
