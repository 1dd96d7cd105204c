using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The log tab of a job that is not saved yet: GLOBAL.GetLogging gives it an empty log.
    public class NewJobLogTests
    {
        [Fact]
        public void A_new_job_shows_its_log_tab_without_entries()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("JobList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.Equal(200, s.Status);
            Assert.EndsWith("/JobPage.aspx", s.Url.AbsolutePath);
            Assert.Contains("id=\"ctl00_ContentPlaceHolder1_TabPanelLogging_tab\"", s.Html);
            Assert.DoesNotContain("ctl00_ContentPlaceHolder1_Logging1_GridView1", s.Html);
        }
    }
}
