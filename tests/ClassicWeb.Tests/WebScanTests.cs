/*
 * Drives the web scan pages through a SiteClient session. The first test visits WebScan.aspx, then
 * reads the report for scan SCAN-0001, reads the same results from the service, and saves a note
 * from the report page. It finds the note's mail by comparing the mail directory with a snapshot
 * taken earlier and polling for a new file that holds the note's unique text. The second test
 * skips the visit, and the report refuses the note and stays on its page.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The web scan add-in: WebScan.aspx records the visit, WebScanReport.aspx shows the scanned
    // computer's results (seeded as the audit agent leaves them, also served by WebScanService.asmx)
    // and stores the visitor's note, which is mailed to the SMTP sink.
    public class WebScanTests
    {
        /// <summary>
        /// Both tests open this seeded scan, and the service call below asks for the same UID.
        /// </summary>
        const string Report = "WebScanReport.aspx?UID=SCAN-0001&Status=OK";

        [Fact]
        public void ScanResultIsReported_AndTheNoteStoredAndMailed()
        {
            string mailDir = Site.MailDir();
            Directory.CreateDirectory(mailDir);
            // Snapshot of the files already present, so mail left by earlier runs is never taken
            // for this test's message.
            HashSet<string> before = new HashSet<string>(Directory.GetFiles(mailDir));
            string note = "Scan note " + Guid.NewGuid().ToString("N").Substring(0, 8);

            SiteClient s = Site.Open();
            s.Get("WebScan.aspx?Language=English");
            Assert.Equal(200, s.Status);
            s.Get(Report);
            Assert.Contains("CPU-0001", s.Html);
            Assert.Contains("Open Archiver 9.5", s.Html);
            Assert.Contains("archiver.exe", s.Html);

            using (WebClient c = new WebClient())
                Assert.Contains("Open Archiver", c.DownloadString(new Uri(s.Url, "WebScanService.asmx/GetWebScanResults?sUID=SCAN-0001")));

            s.Submit(new Dictionary<string, string> { { "Note", note }, { "Email", "visitor@example.com" } }, "Save");
            Assert.DoesNotContain("WebScanReport.aspx", s.Url.AbsolutePath);
            string mail = null;
            // Up to 50 tries 100 ms apart, about five seconds, because the mail file may appear
            // after the response has returned.
            for (int i = 0; i < 50 && mail == null; i++)
            {
                mail = Directory.GetFiles(mailDir).Where(f => !before.Contains(f)).Select(File.ReadAllText).FirstOrDefault(t => t.Contains(note));
                if (mail == null) Thread.Sleep(100);
            }
            Assert.NotNull(mail);
            Assert.Contains("Subject: WebScan Feedback", mail);
            Assert.Contains("visitor@example.com", mail);
        }

        [Fact]
        public void NoteWithoutAVisitOfTheScanPage_ShowsTheErrorAndStays()
        {
            SiteClient s = Site.Open();
            s.Get(Report);
            // No visit to WebScan.aspx came first in this session, which is what makes the report
            // refuse the save.
            s.Submit(new Dictionary<string, string> { { "Note", "no visit" }, { "Email", "" } }, "Save");
            Assert.EndsWith("/WebScanReport.aspx", s.Url.AbsolutePath);
            Assert.Contains("Error", s.Html);
        }
    }
}
