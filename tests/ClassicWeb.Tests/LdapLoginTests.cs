using System.Collections.Generic;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Login against the directory (appSettings adPath): the site instance on 8094 that setup.sh
    // starts with adPath pointing at the slapd stand-in; the directory's passwords differ from the
    // database's.
    public class LdapLoginTests
    {
        static SiteClient LogIn(string user, string password)
        {
            SiteClient s = new SiteClient("http://127.0.0.1:8094/");
            s.Get("LoginPage.aspx");
            s.Submit(new Dictionary<string, string> { { "UserName", user }, { "Password", password } }, "LoginButton");
            return s;
        }

        [Fact]
        public void LogIn_WithDirectoryPassword_ShowsStartPage()
        {
            SiteClient s = LogIn("admin", "Admin1");

            Assert.EndsWith("/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("Online users", s.Html);
        }

        [Fact]
        public void LogIn_WithDatabasePasswordOnly_IsRefusedByTheDirectory()
        {
            SiteClient s = LogIn("admin", "admin");

            Assert.EndsWith("/LoginPage.aspx", s.Url.AbsolutePath);
            Assert.Contains("Invalid Credentials", s.Html);
        }
    }
}
