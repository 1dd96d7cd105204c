/*
 * Checks the report pages against tickets created during the test. In the first test a supporter
 * registered here replies and records hours on one ticket, and the month grids must show that in
 * today's cell and the month total. The second files two tickets for a random department, reads
 * the counts from the report data endpoint for today and for an earlier window, then opens each
 * report page and the links of reporting_ and looks for today's figures.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// The report pages (helpdesk/Reporting_*, chart_time, Report_Export, Reportng_Data, the report data endpoints,
    /// m/reporting) over tickets filed and handled through the site.
    /// </summary>
    public class ReportTests
    {
        /// <summary>Registers a user and has the administrator give it the supporter role (admin/Setright); returns it signed in.</summary>
        internal static SiteClient NewSupporter(string prefix, out string user)
        {
            // Registers first, grants the supporter role through a separate administrator session,
            // then signs the user in again so the new session carries the role.
            SiteClient s = Site.Register(prefix, out user);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/admin/Setright.aspx?id=" + AdminTests.Uid(admin, user));
            admin.Submit(new Dictionary<string, string> { { "ctlRoles", "supporter" } }, "Button1");
            Assert.Contains("操作成功", Site.Alerts(admin));
            // Register's password is pw- followed by the user name.
            return Site.LogIn(user, "pw-" + user);
        }

        /// <summary>The cells of the row of the month grid (tbl_cal) that <paramref name="name"/> heads.</summary>
        static List<string> GridRow(SiteClient s, string name)
        {
            // The row is found by its header cell of class tbheader hd holding the name;
            // Singleline lets it span lines.
            Match row = Regex.Match(s.Html, "<tr>\\s*<td class=\"tbheader hd\">" + Regex.Escape(name) + "</td>(.*?)</tr>", RegexOptions.Singleline);
            Assert.True(row.Success, name + " has a row");
            // Returns the trimmed inner text of every td after the header; the header is outside
            // the captured group, so the list starts at day 1 and a day's cell sits at index day -
            // 1, e.g. index 14 on the 15th.
            return Regex.Matches(row.Groups[1].Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast<Match>().Select(m => m.Groups[1].Value.Trim()).ToList();
        }

        [Fact]
        public void The_engineer_grids_count_the_tickets_a_supporter_handled_today_and_their_hours()
        {
            string owner;
            int id = Outside.NewTicket(Site.Register("rpo", out owner), "Screen of " + owner + " flickers");
            string sup;
            SiteClient s = NewSupporter("rps", out sup);
            string page = "/helpdesk/ticket_view.aspx?id=" + id;
            s.Get(page);
            s.Submit(new Dictionary<string, string> { { "txtNewComment", "Cable swapped" } }, "btnreply");
            s.Get(page);
            // The ticket page is reopened after the reply's postback and the spent hours saved
            // with btnok.
            s.Submit(new Dictionary<string, string> { { "txt_spenthours", "3" } }, "btnok");

            int day = DateTime.Today.Day;   // column 0 is the name, column <day> that day, the last the month
            s.Get("/helpdesk/Reporting_Ticket_Count.aspx");
            List<string> count = GridRow(s, "Name " + sup);
            // Today's cell holds the count in a cellred div and no other cell has one; the last
            // cell is the month total, without the div.
            Assert.Equal("<div class=cellred>1</div>", count[day - 1]);
            Assert.Equal("1", count.Last());
            Assert.Equal(1, count.Count(c => c.Contains("cellred")));

            s.Get("/helpdesk/Reporting_Ticket_Hours.aspx");
            List<string> hours = GridRow(s, "Name " + sup);
            Assert.Equal("<div class=cellred>3</div>", hours[day - 1]);
            Assert.Equal("3", hours.Last());
            s.Get(page);
            s.Submit(new Dictionary<string, string> { { "txt_spenthours", "2.5" } }, "btnok");   // half hours are not rounded
            s.Get("/helpdesk/Reporting_Ticket_Hours.aspx");
            // The total is 2.5, not 5.5, so the new figure replaces the earlier 3 rather than
            // adding to it.
            Assert.Equal("2.5", GridRow(s, "Name " + sup).Last());
        }

        [Fact]
        public void The_department_figures_count_the_tickets_filed_for_a_department_and_the_report_pages_open()
        {
            string user;
            SiteClient s = Site.Register("rpd", out user);
            // A random department name keeps tickets of other runs out of the expected count of 2.
            string dept = "Dept" + Guid.NewGuid().ToString("N").Substring(0, 8);
            for (int i = 0; i < 2; i++)
            {
                s.Get("/helpdesk/ticket_new.aspx");
                s.Submit(new Dictionary<string, string> { { "txt_title", "Disk " + i + " of " + user }, { "txt_contents", "full" }, { "txt_contacttel", "555" }, { "txt_contactdept", dept } }, "Button1");
                Assert.Contains("提交成功", Site.Alerts(s));
            }

            SiteClient admin = Site.LogIn("admin", "admin");
            string today = DateTime.Today.ToString("yyyy-MM-dd");
            // The endpoint answers JSON objects of name, value and group; both of today's tickets
            // count under the department.
            admin.Get("/helpdesk/ajax/ajax_ticket_reports_data.aspx?types=contactdept&dt1=" + today + "&dt2=" + today);
            Assert.Contains("{\"name\":\"" + dept + "\",\"value\":2,\"group\":\"\"}", admin.Html);
            // A window ending yesterday leaves today's tickets out.
            admin.Get("/helpdesk/ajax/ajax_ticket_reports_data.aspx?types=contactdept&dt1=" + DateTime.Today.AddDays(-3).ToString("yyyy-MM-dd") + "&dt2=" + DateTime.Today.AddDays(-1).ToString("yyyy-MM-dd"));
            Assert.DoesNotContain(dept, admin.Html);
            admin.Get("/helpdesk/ajax/ajax_ticket_reports_data.aspx?types=contactdept;drop&dt1=" + today + "&dt2=" + today);
            Assert.Equal("[]", admin.Html);   // a column name only

            // the pages whose figures come from that endpoint, and the ones that count on the server
            foreach (string p in new[] { "Reporting_Ticket_Prop", "Reportng_Data", "Report_Export" })
            {
                admin.Get("/helpdesk/" + p + ".aspx");
                Assert.Contains("ajax/ajax_ticket_reports_data.aspx?types=", admin.Html);
            }
            admin.Get("/helpdesk/reporting_.aspx");
            Assert.Contains("chart_time.aspx?st=", admin.Html);
            // Collects the list, chart and time links of reporting_, each with an st query; they
            // are HTML-encoded in the page and decoded before fetching.
            List<string> links = Regex.Matches(admin.Html, "href=\"(reporting_(ticket_list|chart_ticket|ticket_time)\\.aspx\\?st=[^\"]+)\"").Cast<Match>().Select(m => m.Groups[1].Value).ToList();
            Assert.Equal(5, links.Count);   // tickets of the last 7/30 days as a list and a chart, handling time
            foreach (string link in links)
            {
                admin.Get("/helpdesk/" + System.Net.WebUtility.HtmlDecode(link));
                // Chart pages must show a cell with today's date, the others the second ticket's
                // title.
                Assert.Contains(link.Contains("chart") ? "<td>" + today + "</td>" : "Disk 1 of " + user, admin.Html);
            }
            admin.Get("/helpdesk/Reporting_Tip.aspx");
            Assert.Matches("<td>Helpdesk在线提交</td><td>\\d+</td>", admin.Html);
            admin.Get("/helpdesk/Reporting_Trending.aspx");
            // The trending data array holds an entry named this year followed by 年 with a count.
            Assert.Matches("data=\\[.*\"name\":\"" + DateTime.Today.Year + "年\",\"value\":\\d+", admin.Html);
            admin.Get("/helpdesk/Reporting_tickets_treading.aspx");
            Assert.Matches("<td>" + today + "</td><td style=\"text-align:right;\">\\d+</td>", admin.Html);
            admin.Get("/helpdesk/chart_time.aspx");
            Assert.Matches("<td>正常</td><td style=\"text-align:right;\">\\d+</td>", admin.Html);
            admin.Get("/m/reporting.aspx");
            // The mobile report page shows the current year and month.
            Assert.Contains(DateTime.Today.ToString("yyyy年MM月"), Site.Text(admin));
        }
    }
}
