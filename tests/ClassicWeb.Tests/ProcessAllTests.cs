/*
 * Sets up a technician, a mail template and a rule through the site's own pages, then calls
 * ProcessAll directly and watches the mail directory for the result. Every object's name carries
 * the same token, so it can be found in the lists and told apart from earlier runs. The rule is
 * deleted in a finally block, so it does not stay active after the test, whether it passes or
 * fails.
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
    // The rule engine of the scheduler's service (Service.asmx ProcessAll): a rule entered on RulePage
    // applies to a ticket entered on TicketPage and mails its template to the ticket's administrator (a user entered on UserPage).
    public class ProcessAllTests
    {
        /// <summary>
        /// Prefix of the content controls' full names, used where a postback names its event target
        /// or a field has to be posted by full name.
        /// </summary>
        const string P = "ctl00$ContentPlaceHolder1$";

        static void ProcessAll(SiteClient s)
        {
            // Posts an empty form body to Service.asmx/ProcessAll, resolved against the current
            // page URL. Only the status code is checked, and the timeout is 300000 ms, which is
            // five minutes.
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(s.Url, "Service.asmx/ProcessAll"));
            req.Method = "POST";
            req.ContentType = "application/x-www-form-urlencoded";
            req.ContentLength = 0;
            req.Timeout = 300000;
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
                Assert.Equal(HttpStatusCode.OK, resp.StatusCode);
        }

        static string WaitForMail(string mailDir, HashSet<string> before, string text)
        {
            // Polls up to 100 times, 100 ms apart (about ten seconds), for a file not in before
            // whose text contains text. Null means none arrived, which the final assertion relies
            // on.
            for (int i = 0; i < 100; i++)
            {
                string mail = Directory.GetFiles(mailDir).Where(f => !before.Contains(f)).Select(File.ReadAllText)
                    .FirstOrDefault(m => m.Contains(text));
                if (mail != null) return mail;
                Thread.Sleep(100);
            }
            return null;
        }

        [Fact]
        public void RuleOnNewTickets_MailsItsTemplateToTheAdministrator_Once()
        {
            string token = Guid.NewGuid().ToString("N").Substring(0, 8);
            string mailDir = Site.MailDir();
            Directory.CreateDirectory(mailDir);
            SiteClient s = Site.LogIn("admin", "admin");

            // the technician the tickets go to
            string tech = "tech" + token;
            s.Get("UserList.aspx");
            s.Submit(null, "Button_Insert");
            s.PostBack(P + "Button_Save", "", new Dictionary<string, string> { { "Username", tech }, { "Surname", "Tech" }, { "Email", tech + "@example.com" }, { "RoleList", "2" }, { "Password", "pw" }, { "Password2", "pw" } });
            int techId = Lists.Find(s, "UserList.aspx", "ListFilter$TextBox0", tech, "UserPage");

            s.Get("TemplateList.aspx");
            s.Submit(null, "Button_Insert");
            s.PostBack(P + "Button_Save", "", new Dictionary<string, string> { { "Name", "Rule mail " + token }, { "Subject", "New ticket %TICKET_SUBJECT%" }, { "Body", "Rule " + token } });
            int template = Lists.IdOf(s, "TemplatePage", "Rule mail " + token);

            // when a ticket is inserted, mail the template to its administrator
            s.Get("RuleList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Name", "Rule " + token }, { "SourceTableList", "1" }, { "DestinationTableList", "1" },
                { "TemplateList", template.ToString() }, { P + "SourceAction$0", "on" }, { P + "DestAction$1", "on" } }, "Button_Save");
            int rule = Lists.IdOf(s, "RulePage", "Rule " + token);
            try
            {
                ProcessAll(s);   // tickets entered before the rule are handled now, not with ours

                // The snapshot is taken after the first ProcessAll, so mail caused by older
                // tickets is not mistaken for ours.
                HashSet<string> before = new HashSet<string>(Directory.GetFiles(mailDir));
                s.Get("TicketList.aspx");
                s.Submit(null, "Button_Insert");
                s.PostBack(P + "Button_Save", "", new Dictionary<string, string> { { "Subject", "Printer " + token }, { "Text", "out of paper" }, { "AdminList", techId.ToString() } });
                // Mail is only sent by ProcessAll, not by saving the ticket, so it is called right
                // after the save.
                ProcessAll(s);
                string mail = WaitForMail(mailDir, before, "Rule " + token);
                Assert.NotNull(mail);
                Assert.Contains("To: " + tech + "@example.com", mail);
                Assert.Contains("New ticket Printer " + token, mail);

                // a ticket the rule has handled is not mailed again
                before = new HashSet<string>(Directory.GetFiles(mailDir));
                ProcessAll(s);
                // Ten seconds with no matching new mail shows that the second pass skipped the
                // ticket already handled.
                Assert.Null(WaitForMail(mailDir, before, "Rule " + token));
            }
            finally
            {
                // Runs even when an assertion fails, so the rule does not keep firing on tickets
                // from later runs.
                s.Get("RulePage.aspx?ID=" + rule);
                s.Submit(null, "Button_Delete");
            }
        }
    }
}
