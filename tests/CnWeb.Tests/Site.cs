using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Text;
using System.Linq;
using System.Text.RegularExpressions;
using WebHost;

namespace CnWeb.Tests
{
    /// <summary>
    /// The cn site on 127.0.0.1:8097 (started by setup.sh, or by SiteClient when nothing answers) and what the tests do there as a user.
    /// </summary>
    static class Site
    {
        /// <summary>8097 (setup.sh); CNWEB_TEST_PORT points the tests at another instance of the site.</summary>
        public static readonly int Port = int.Parse(Environment.GetEnvironmentVariable("CNWEB_TEST_PORT") ?? "8097");

        public static SiteClient Open()
        {
            return SiteClient.ForSite("cn", Port);
        }

        public static SiteClient LogIn(string user, string password)
        {
            SiteClient s = Open();
            s.Get("/login.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_username", user }, { "txt_pwd", password } }, "Button1");
            return s;
        }

        /// <summary>Registers a new user with a name of its own and leaves it signed in.</summary>
        public static SiteClient Register(string prefix, out string user, string email = null)
        {
            user = prefix + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient s = Open();
            s.Get("/register.aspx");
            s.Submit(new Dictionary<string, string>
            {
                { "username", user }, { "password", "pw-" + user }, { "confirmpassword", "pw-" + user },
                { "email", email ?? user + "@example.com" }, { "txt_department", "IT" }, { "txt_displayname", "Name " + user }
            }, "submit");
            return s;
        }

        /// <summary>The messages the page shows with alert().</summary>
        public static List<string> Alerts(SiteClient s)
        {
            return Regex.Matches(s.Html, "alert\\(\"((?:[^\"\\\\]|\\\\.)*)\"\\)").Cast<Match>()
                .Select(m => Regex.Unescape(m.Groups[1].Value)).ToList();
        }

        /// <summary>The page's text without tags.</summary>
        public static string Text(SiteClient s)
        {
            return Regex.Replace(Regex.Replace(s.Html, "<[^>]+>", " "), "\\s+", " ");
        }

        /// <summary>Opens what the last page's link with this text leads to (null: its frame "themain").</summary>
        public static string Follow(SiteClient s, string text)
        {
            Match m = text == null ? Regex.Match(s.Html, "<iframe name=\"themain\" src=\"([^\"]+)\"")
                : Regex.Match(s.Html, "<a [^>]*href=\"([^\"]+)\"[^>]*>" + Regex.Escape(text) + "</a>");
            if (!m.Success) throw new Exception("no link " + (text ?? "to the frame") + " on " + s.Url);
            return s.Get(System.Net.WebUtility.HtmlDecode(m.Groups[1].Value));
        }

        /// <summary>The HTML body of the mail the SMTP sink received for the address.</summary>
        public static string MailTo(string address)
        {
            for (int i = 0; i < 50; i++)
            {
                if (Directory.Exists(Site.MailDir()))
                {
                    foreach (string f in Directory.GetFiles(Site.MailDir(), "*.eml").OrderByDescending(File.GetLastWriteTimeUtc))
                    {
                        string raw = File.ReadAllText(f);
                        if (!Regex.IsMatch(raw, "^To:.*\\b" + Regex.Escape(address), RegexOptions.Multiline)) continue;
                        string[] parts = Regex.Split(raw, "\r?\n\r?\n");
                        string payload = string.Join("", parts.Skip(1));
                        return raw.Contains("Content-Transfer-Encoding: base64")
                            ? Encoding.UTF8.GetString(Convert.FromBase64String(Regex.Replace(payload, "\\s", "")))
                            : payload;
                    }
                }
                Thread.Sleep(200);
            }
            throw new Exception("no mail to " + address + " in " + Site.MailDir());
        }

        /// <summary>The folder where the SMTP sink stand-in stores the mails (start-site.sh's MAIL_DIR).</summary>
        public static string MailDir()
        {
            return Environment.GetEnvironmentVariable("MAIL_DIR") ?? Path.Combine(SiteClient.RepoRoot(), ".run", "mail");
        }
    }
}
