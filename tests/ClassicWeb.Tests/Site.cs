using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using WebHost;

// The site keeps its settings in static dictionaries that concurrent first requests can leave
// half-filled (CSettings): the tests use it one request at a time, as one user would.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace ClassicWeb.Tests
{
    /// <summary>The classic site on 127.0.0.1:8093 (started by setup.sh, or by SiteClient when nothing answers) and its login form;
    /// CLASSICWEB_TEST_PORT points the tests at another instance of the site.</summary>
    static class Site
    {
        public static readonly int Port = int.Parse(Environment.GetEnvironmentVariable("CLASSICWEB_TEST_PORT") ?? "8093");

        public static SiteClient Open(int port = 0)
        {
            return SiteClient.ForSite("classic", port == 0 ? Port : port);
        }

        public static SiteClient LogIn(string user, string password, int port = 0)
        {
            SiteClient s = Open(port);
            s.Get("LoginPage.aspx");
            s.Submit(new Dictionary<string, string> { { "UserName", user }, { "Password", password } }, "LoginButton");
            return s;
        }

        /// <summary>One row of the site's database (start-site.sh's PostgreSQL and role), its columns joined by '|'.</summary>
        public static string Row(string sql)
        {
            ProcessStartInfo psi = new ProcessStartInfo("psql", "-h 127.0.0.1 -p " + (Environment.GetEnvironmentVariable("PGPORT") ?? "5432")
                + " -U helpdesk -d helpdesk_classic -tA -c \"" + sql + "\"");
            psi.EnvironmentVariables["PGPASSWORD"] = "helpdesk";
            psi.UseShellExecute = false;
            psi.RedirectStandardOutput = true;
            using (Process p = Process.Start(psi))
            {
                string row = p.StandardOutput.ReadToEnd().Trim();
                p.WaitForExit();
                return row;
            }
        }

        /// <summary>The folder where the SMTP sink stand-in stores the mails (start-site.sh's MAIL_DIR).</summary>
        public static string MailDir()
        {
            return Environment.GetEnvironmentVariable("MAIL_DIR") ?? Path.Combine(SiteClient.RepoRoot(), ".run", "mail");
        }
    }
}
