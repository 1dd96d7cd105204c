/*
 * Drives the site through SiteClient sessions to check login, the refusal of bad or unknown
 * credentials, logout, the role-filtered menu, the Settings page and the forgotten-password mail.
 * Each test opens its own session with Site.LogIn or Site.Open and asserts on the resulting URL
 * path and HTML, where a refused login shows up as staying on LoginPage.aspx. Names get a slice of
 * a new Guid so that repeated runs against the same database do not collide. The mail test tells
 * new mail from old by comparing the mail directory's file list before and after the request.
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
    // The jobs of the site's foundation: log in and out, the start page, the menu by role, Settings.
    public class FoundationTests
    {
        [Fact]
        public void LogIn_AsSeededAdministrator_ShowsStartPageUnregistered()
        {
            SiteClient s = Site.LogIn("admin", "admin");

            Assert.EndsWith("/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("Online users", s.Html);
            Assert.Contains(">admin<", s.Html);
            // no licence key is seeded: the master page says so
            Assert.Contains("ctl00_Unregistered", s.Html);
        }

        [Fact]
        public void LogIn_WithWrongPassword_IsRefused()
        {
            SiteClient s = Site.LogIn("admin", "wrong");

            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
            Assert.Contains("Error bad password", s.Html);
            // Asking for the start page after a refused login shows that no session was set up,
            // because the site sends the client back to LoginPage.aspx.
            s.Get("Default.aspx");
            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);

            // a user whose stored password is plain text, not the site's cipher text, is refused as well
            string name = "p" + Guid.NewGuid().ToString("N").Substring(0, 8);
            // The row is written straight into TUser rather than through the user pages, so its
            // password column holds the plain text 'secret'.
            Site.Row("insert into TUser (USER_USERNAME, USER_PASSWORD, USER_EMAIL, USER_STATUS, USER_FLAGS, USER_ROLE_ID, USER_ORGUNIT_ID, USER_CUSTOMER_ID, USER_TYPE_ID)"
                + " values ('" + name + "', 'secret', '', 1, 2, 1, 1, 0, 1)");
            s = Site.LogIn(name, "wrong");
            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
            s.Get("Default.aspx");
            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
        }

        [Fact]
        public void LogIn_WithUnknownUser_IsRefused()
        {
            SiteClient s = Site.LogIn("nobody", "admin");

            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
            Assert.Contains("Error user does not exist", s.Html);
        }

        [Fact]
        public void LogOut_EndsTheSession()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            // No field values are posted here; only Button_Logout is pressed.
            s.Submit(null, "Button_Logout");

            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
            s.Get("Default.aspx");
            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
        }

        [Fact]
        public void Menu_ShowsOnlyTheEntriesTheRoleMayView()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            SiteClient user = Site.LogIn("user", "user");

            // Two sessions are open at once, one per role. Each client's HTML is the start page
            // its own login landed on, so the menu links are checked there.
            Assert.Contains("Settings.aspx", admin.Html);
            Assert.Contains("RoleList.aspx", admin.Html);
            Assert.Contains("TicketList.aspx", user.Html);
            Assert.DoesNotContain("Settings.aspx", user.Html);
            Assert.DoesNotContain("RoleList.aspx", user.Html);
        }

        [Fact]
        public void Settings_SavesAndReadsBack_AndRegistrationStaysUnregistered()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("Settings.aspx");
            string name = "Helpdesk " + Guid.NewGuid().ToString("N").Substring(0, 6);
            // The random name shows that the value read back was saved by this run and not left
            // over from an earlier one.
            s.Submit(new Dictionary<string, string> { { "FromName", name }, { "PageSize", "30" } }, "Button_Save");

            s.Get("Settings.aspx");
            Assert.Equal(name, s.Field("FromName"));
            Assert.Equal("30", s.Field("PageSize"));
            // The licence box is rendered HTML-encoded, so "<Unregistered>" appears in the markup
            // as value="&lt;Unregistered>".
            Assert.Contains("value=\"&lt;Unregistered>\"", s.Html);

            // with no helpdesk address set, a user who may not change the settings does not set it by signing in;
            // the administrator's own visit proposes the site's address
            s.Submit(new Dictionary<string, string> { { "HelpdeskAddress", "" } }, "Button_Save");
            Assert.EndsWith("/Default.aspx", Site.LogIn("user", "user").Url.AbsolutePath);
            s.Get("Settings.aspx");
            Assert.Equal("http://127.0.0.1:" + Site.Port + "/", s.Field("HelpdeskAddress"));
        }

        [Fact]
        public void ForgottenPassword_IsMailedToTheUser()
        {
            string mailDir = Site.MailDir();
            Directory.CreateDirectory(mailDir);
            // Files already in the mail directory are recorded first, so that only mail written
            // because of this request counts.
            HashSet<string> before = new HashSet<string>(Directory.GetFiles(mailDir));
            SiteClient s = Site.Open();
            s.Get("LoginPage.aspx");
            // The first postback opens the password-recovery form, and the second submits it with
            // the seeded user's address.
            s.PostBack("Button_ForgotPassword", "", null);
            s.PostBack("Button_Submit", "", new Dictionary<string, string> { { "PwdRecovery_Email", "user@helpdesk.local" } });

            Assert.DoesNotContain("Error", s.Html);
            string mail = null;
            // Mail may be written after the response returns, so the directory is polled up to 50
            // times, 100 ms apart (about five seconds). Polling stops at the first new file
            // addressed to the user.
            for (int i = 0; i < 50 && mail == null; i++)
            {
                mail = Directory.GetFiles(mailDir).Where(f => !before.Contains(f)).Select(File.ReadAllText)
                    .FirstOrDefault(t => t.Contains("To: user@helpdesk.local"));
                if (mail == null) Thread.Sleep(100);
            }
            Assert.NotNull(mail);
            Assert.Contains("Subject: Your helpdesk password", mail);
        }
    }
}
