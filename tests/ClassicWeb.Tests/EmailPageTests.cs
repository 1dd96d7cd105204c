/*
 * Starts each test from the e-mail seeded from the customer Roe Printing, opened through the
 * subject filter of the e-mail list. The tests answer it and wait for the reply file in the SMTP
 * sink's folder. They turn it into a ticket and into a job that both carry its subject and
 * customer. They also find it through the full-text search once the index has been built.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The jobs of the e-mail pages: a received e-mail (the seed's, from the customer Roe Printing) is
    // listed, opened and answered through the SMTP sink, turned into a ticket and into a job, and found by the search.
    public class EmailPageTests
    {
        /// <summary>
        /// Subject of the seeded received e-mail; the filters, link patterns and field checks all
        /// key on it.
        /// </summary>
        const string Received = "Printer on the second floor jams";

        // Opens the received e-mail from the menu's e-mail list, found through the list's subject filter.
        static SiteClient OpenReceived()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("EmailList.aspx");
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", Received } }, "buttonFilter");
            Match m = Regex.Match(s.Html, "EmailPage\\.aspx\\?ID=(\\d+)\"[^>]*>" + Regex.Escape(Received) + "<");
            // The filter is cleared before the assertion, so a failed match still leaves the list
            // unfiltered for later tests.
            s.Submit(null, "buttonClear");
            Assert.True(m.Success, "the received e-mail is listed");
            s.Get("EmailPage.aspx?ID=" + m.Groups[1].Value);
            Assert.Equal(Received, s.Field("Subject"));
            return s;
        }

        [Fact]
        public void ReceivedEmail_IsAnswered_AndTheAnswerReachesTheSmtpSink()
        {
            string mailDir = Site.MailDir();
            Directory.CreateDirectory(mailDir);
            // Files already in the sink folder are remembered, so only a file written by this
            // reply counts as the sent mail.
            HashSet<string> before = new HashSet<string>(Directory.GetFiles(mailDir));
            SiteClient s = OpenReceived();

            s.Submit(null, "Button_Reply");
            string to = s.Field("To");
            Assert.Contains("jane.roe@example.com", to);
            Assert.Equal("RE: " + Received, s.Field("Subject"));
            // without a recipient the mail server refuses the mail and the page says so
            string cc = s.Field("CC");
            s.Submit(new Dictionary<string, string> { { "To", "" }, { "CC", "" } }, "Button_Send");
            Assert.EndsWith("/EmailPage.aspx", s.Url.AbsolutePath);
            Assert.Contains("Error: ", s.Html);
            s.Submit(new Dictionary<string, string> { { "To", to }, { "CC", cc } }, "Button_Send");

            Assert.EndsWith("/EmailList.aspx", s.Url.AbsolutePath);
            string mail = null;
            // The mail file is polled up to 50 times at 100 ms, about five seconds, in case it
            // appears only after the page has answered.
            for (int i = 0; i < 50 && mail == null; i++)
            {
                mail = Directory.GetFiles(mailDir).Where(f => !before.Contains(f)).Select(File.ReadAllText)
                    .FirstOrDefault(t => t.Contains("To: jane.roe@example.com"));
                if (mail == null) Thread.Sleep(100);
            }
            Assert.NotNull(mail);
            Assert.Contains("Subject: RE: " + Received, mail);
            OpenReceived();   // the answer is a mail of its own: the received one is kept as it was
        }

        [Fact]
        public void ReceivedEmail_BecomesATicket()
        {
            SiteClient s = OpenReceived();
            s.Submit(null, "Button_CreateTicket");

            Assert.EndsWith("/TicketPage.aspx", s.Url.AbsolutePath);
            Assert.Equal(Received, s.Field("Subject"));
            Assert.Equal("Roe Printing", s.Field("CustomerName"));
            s.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", null);
            Assert.EndsWith("/TicketList.aspx", s.Url.AbsolutePath);

            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", Received } }, "buttonFilter");
            Assert.Matches("TicketPage\\.aspx\\?ID=\\d+\">" + Regex.Escape(Received) + "<", s.Html);
            s.Submit(null, "buttonClear");
        }

        [Fact]
        public void ReceivedEmail_BecomesAJob_OfItsCustomer()
        {
            SiteClient s = OpenReceived();
            s.Submit(null, "Button_CreateJob");

            Assert.EndsWith("/JobPage.aspx", s.Url.AbsolutePath);
            Assert.Equal(Received, s.Field("Name"));
            Assert.Equal("Roe Printing", s.Field("CustomerName"));
            s.Submit(new Dictionary<string, string> { { "chkDeleteOriginalTicket", null } }, "Button_Save");

            int nJobID;
            // The saved job page shows its number in this field; a number that parses means the
            // job was stored, and it is reused to reload the job.
            Assert.True(int.TryParse(s.Field("LabelHiddenFieldJobNumber"), out nJobID), "the job is saved");
            s.Get("JobPage.aspx?ID=" + nJobID);
            Assert.Equal(Received, s.Field("Name"));
            Assert.Equal("Roe Printing", s.Field("CustomerName"));
        }

        [Fact]
        public void ReceivedEmail_IsFoundBySearch_AndItsLinkOpensIt()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("Settings.aspx");
            s.Submit(null, "Button_CreateSearchIndex");   // the index is built from Settings
            // Only the e-mail kind is ticked, so a result must come from the e-mails.
            s.Submit(new Dictionary<string, string> { { "SearchText", "jams" }, { "ctl00$CheckBox_Emails", "on" } }, "Button_Search");
            // Without Singleline, "." does not cross line breaks, so the Email link and the cell
            // holding the subject must be on the same line of HTML.
            Match m = Regex.Match(s.Html, "href=\"([^\"]+)\">Email</a>.*?<td>" + Regex.Escape(Received) + "</td>");
            Assert.True(m.Success, "the received e-mail is among the results");
            s.Get(m.Groups[1].Value);
            Assert.Equal(Received, s.Field("Subject"));
        }
    }
}
