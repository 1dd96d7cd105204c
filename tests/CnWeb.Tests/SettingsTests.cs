/*
 * Runs the settings pages on a second instance of the site, started once per test process by Admin
 * under a lock, so their writes go to copied web.config and app_data files. Admin builds that copy
 * from the site folder, copying web.config and the app_data files and symlinking every other
 * entry, then starts it through the host's start script and returns an administrator signed in on
 * it. Run starts a process with quoted arguments and throws with its output on a nonzero exit.
 * Each test saves settings on one page and checks the effect elsewhere: the login page, a sign-in
 * redirect or the mail folder.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// The settings pages (Book/Admin/AdConfig, Book/Admin/DingTalk_Setting_1, Appform/Admin/Config_Email_EWS). They
    /// write web.config and app_data/*.xml, so they run on a second instance of the site on 127.0.0.1:8087 whose web.config and
    /// app_data are copies (the other files links), serving the same database.
    /// </summary>
    public class SettingsTests
    {
        const int Port = 8087;
        /// <summary>
        /// gate guards started, so tests running in parallel start the second instance only once.
        /// </summary>
        static readonly object gate = new object();
        static bool started;

        static SiteClient Admin()
        {
            lock (gate)
            {
                if (!started)
                {
                    // site is the real site folder, root the copy the second instance serves, run
                    // the working folder handed to the start script.
                    string site = Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "Helpdesk");
                    string run = Path.Combine(SiteClient.RepoRoot(), ".run", "cn-settings");
                    string root = Path.Combine(run, "root");
                    Directory.CreateDirectory(root);   // fresh copies of the settings each run, never deleting through the links
                    foreach (string f in Directory.GetFileSystemEntries(site))
                    {
                        string name = Path.GetFileName(f);
                        // web.config is copied over any earlier copy, so each run starts from the
                        // repository's settings.
                        if (name == "web.config") File.Copy(f, Path.Combine(root, name), true);
                        else if (name == "app_data")
                        {
                            Directory.CreateDirectory(Path.Combine(root, name));
                            // Only files directly in app_data are copied; its subfolders are not.
                            foreach (string x in Directory.GetFiles(f)) File.Copy(x, Path.Combine(root, name, Path.GetFileName(x)), true);
                        }
                        else Run("ln", "-sfn", f, Path.Combine(root, name));
                    }
                    // The start script gets the site name and port as arguments and the copy's
                    // folders through SITE_ROOT and WEBHOST_RUN.
                    Run("bash", Path.Combine(SiteClient.RepoRoot(), "stubs", "WebHost", "start-site.sh"), "cn", Port.ToString(),
                        env: new Dictionary<string, string> { { "SITE_ROOT", root }, { "WEBHOST_RUN", run } });
                    // Set only after the script succeeds; a failure throws out of Run and leaves
                    // it false, so the next test tries to start again.
                    started = true;
                }
            }
            SiteClient s = new SiteClient("http://127.0.0.1:" + Port + "/");
            // Each call returns a new client signed in as admin through the login form, also when
            // the instance was already running.
            s.Get("/login.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_username", "admin" }, { "txt_pwd", "admin" } }, "Button1");
            return s;
        }

        static void Run(string file, string a, string b = null, string c = null, IDictionary<string, string> env = null)
        {
            // Each argument is wrapped in double quotes and nulls are dropped, so an omitted b or
            // c adds nothing; quotes inside an argument are not escaped.
            ProcessStartInfo psi = new ProcessStartInfo(file, string.Join(" ", new[] { a, b, c }.Where(x => x != null).Select(x => "\"" + x + "\"")))
            { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
            if (env != null) foreach (var e in env) psi.EnvironmentVariables[e.Key] = e.Value;
            using (Process p = Process.Start(psi))
            {
                // Standard error is read asynchronously while standard output is read to the end,
                // so a process filling one pipe cannot stall the read of the other.
                var err = p.StandardError.ReadToEndAsync();
                string output = p.StandardOutput.ReadToEnd() + err.Result;
                p.WaitForExit();
                if (p.ExitCode != 0) throw new InvalidOperationException(file + " " + a + " failed: " + output);
            }
        }

        [Fact]
        public void An_administrator_saves_the_directory_settings_and_reads_them_back()
        {
            SiteClient s = Admin();
            s.Get("/Book/Admin/AdConfig.aspx");
            Assert.Null(s.Field("txt_ad"));   // directory login off: the settings are hidden
            // Posts back the usead box with it ticked, which reveals the directory settings field.
            s.PostBack("ctl00$content$usead", "", new Dictionary<string, string> { { "ctl00$content$usead", "on" } });
            string ad = s.Field("txt_ad").Trim();
            Assert.StartsWith("LDAP://127.0.0.1:3389/", ad);
            string area = "Area" + Guid.NewGuid().ToString("N").Substring(0, 6);
            // The areas sit between semicolons in the setting, so replacing ;总部; with a random
            // name changes that one entry, which then appears as an option on the login page.
            string changed = ad.Replace(";总部;", ";" + area + ";");
            s.Submit(new Dictionary<string, string> { { "txt_ad", changed } }, "Button1");
            Assert.Contains("操作成功", Site.Alerts(s));
            Assert.Equal(changed, s.Field("txt_ad").Trim());   // read again from app_data/ad.xml
            Assert.Equal("on", s.Field("usead"));

            SiteClient login = new SiteClient("http://127.0.0.1:" + Port + "/");
            login.Get("/login.aspx");   // directory login on: the login page offers the directory's areas
            Assert.Contains("<option value=\"" + area + "\">" + area + "</option>", login.Html);

            // directory login off again (the other tests sign in with the site's own password)
            s.Submit(new Dictionary<string, string> { { "ctl00$content$usead", null } }, "Button1");
            Assert.Contains("操作成功", Site.Alerts(s));
            Assert.Null(s.Field("usead"));
            login.Get("/login.aspx");
            Assert.DoesNotContain(area, login.Html);
        }

        [Fact]
        public void An_administrator_changes_the_DingTalk_app_key_and_the_DingTalk_sign_in_asks_with_it()
        {
            SiteClient s = Admin();
            s.Get("/Book/Admin/DingTalk_Setting_1.aspx");
            Assert.Equal("dingappkey", s.Field("txt_appKey"));
            Assert.Equal("http://127.0.0.1:" + Port + "/dd/autologin.aspx", s.Field("txt_url"));
            string key = "key" + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Submit(new Dictionary<string, string> { { "txt_appKey", key } }, "btn_save");
            Assert.Contains("操作成功", Site.Alerts(s));
            s.Get("/Book/Admin/DingTalk_Setting_1.aspx");
            Assert.Equal(key, s.Field("txt_appKey"));
            Assert.Equal("ding-corp", s.Field("txt_corpid"));

            // A raw request with redirects off reads the Location header of the sign-in redirect,
            // which must carry the new key as client_id.
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Port + "/dd/GetCode_dd.aspx");
            req.AllowAutoRedirect = false;
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
                Assert.Contains("client_id=" + key, resp.Headers["Location"]);
        }

        [Fact]
        public void An_administrator_saves_the_mail_settings_and_the_test_mail_reaches_the_mail_server()
        {
            SiteClient s = Admin();
            s.Get("/Appform/Admin/Config_Email_EWS.aspx");
            string to = "ews" + Guid.NewGuid().ToString("N").Substring(0, 8) + "@example.com";
            // Only mail files written after this moment less two seconds are read, so mails of
            // earlier runs are skipped.
            DateTime since = DateTime.UtcNow.AddSeconds(-2);
            s.Submit(new Dictionary<string, string> { { "txt_ews_mail", "desk@example.com" }, { "txt_organizer", "Desk" }, { "txt_text", to } }, "btn_test");
            Assert.Contains("请检查邮箱", Site.Alerts(s));
            s.Get("/Appform/Admin/Config_Email_EWS.aspx");
            Assert.Equal("desk@example.com", s.Field("txt_ews_mail"));
            Assert.Equal("Desk", s.Field("txt_organizer"));

            string mail = null;
            // Polls the mail folder up to 50 times with 100 ms pauses, about five seconds, for a
            // recent file naming the recipient.
            for (int i = 0; i < 50 && mail == null; i++)
            {
                mail = Directory.Exists(Site.MailDir()) ? Directory.GetFiles(Site.MailDir()).Where(f => File.GetLastWriteTimeUtc(f) >= since)
                    .Select(f => File.ReadAllText(f)).FirstOrDefault(t => t.Contains(to)) : null;
                if (mail == null) System.Threading.Thread.Sleep(100);
            }
            Assert.NotNull(mail);
            Assert.Contains("test email", mail);

            // 改用 SMTP 设置: the SMTP page (Config_Email) of app_data/email.xml, where the Exchange page now sends
            s.PostBack(Regex.Match(s.Html, "__doPostBack\\(&#39;([^&]*lb_switch)&#39;").Groups[1].Value, "", null);
            Assert.EndsWith("/Appform/Admin/Config_Email.aspx", s.Url.AbsolutePath);
            Assert.Equal("2525", s.Field("txt_smtpport"));
            s.Submit(new Dictionary<string, string> { { "txt_displayname", "Desk SMTP" } }, "Button1");
            Assert.Contains("保存成功", Site.Alerts(s));
            s.Get("/Appform/Admin/Config_Email_EWS.aspx");
            // After the switch, opening the Exchange page redirects to the SMTP page, which shows
            // the display name just saved.
            Assert.EndsWith("/Appform/Admin/Config_Email.aspx", s.Url.AbsolutePath);
            Assert.Equal("Desk SMTP", s.Field("txt_displayname"));
        }
    }
}
