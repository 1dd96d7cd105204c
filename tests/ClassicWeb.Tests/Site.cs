using System;
using System.Collections.Generic;
using System.IO;
using WebHost;

// The site keeps its settings in static dictionaries that concurrent first requests can leave
// half-filled (CSettings): the tests use it one request at a time, as one user would.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace ClassicWeb.Tests
{
    /// <summary>The classic site on 127.0.0.1:8093 (started by setup.sh, or by SiteClient when nothing answers) and its login form.</summary>
    static class Site
    {
        public const int Port = 8093;

        public static SiteClient Open()
        {
            return SiteClient.ForSite("classic", Port);
        }

        public static SiteClient LogIn(string user, string password)
        {
            SiteClient s = Open();
            s.Get("LoginPage.aspx");
            s.Submit(new Dictionary<string, string> { { "UserName", user }, { "Password", password } }, "LoginButton");
            return s;
        }

        /// <summary>The folder where the SMTP sink stand-in stores the mails (start-site.sh's MAIL_DIR).</summary>
        public static string MailDir()
        {
            return Environment.GetEnvironmentVariable("MAIL_DIR") ?? Path.Combine(SiteClient.RepoRoot(), ".run", "mail");
        }
    }
}
