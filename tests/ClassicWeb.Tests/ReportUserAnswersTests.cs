using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The report of answers by user (tickets and e-mails each administrator handles, with its chart).
    public class ReportUserAnswersTests
    {
        // The administrator's row of the report's first grid: tickets, e-mails.
        static int[] AdminRow(SiteClient s)
        {
            s.Get("ReportUserAnswers.aspx");
            Assert.Equal(200, s.Status);
            Match m = Regex.Match(s.Html, "<td>admin</td><td>(\\d+)</td><td>(\\d+)</td>");
            return m.Success ? new[] { int.Parse(m.Groups[1].Value), int.Parse(m.Groups[2].Value) } : new[] { 0, 0 };
        }

        [Fact]
        public void ATicketTheAdministratorEnters_CountsOnceInHisRow()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            Assert.Contains("ReportUserAnswers.aspx", s.Html);
            int[] before = AdminRow(s);

            s.Get("TicketList.aspx");
            s.Submit(null, "Button_Insert");
            s.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", new Dictionary<string, string> {
                { "Subject", "Counted " + Guid.NewGuid().ToString("N").Substring(0, 8) }, { "Text", "for the report" }, { "AdminList", "1" } });

            int[] after = AdminRow(s);
            // one more ticket, whatever number of e-mails the administrator has
            Assert.Equal(before[0] + 1, after[0]);
            Assert.Equal(before[1], after[1]);
            Assert.Contains("Series1", s.Html);
        }
    }
}
