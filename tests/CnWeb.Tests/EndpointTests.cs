/*
 * Calls JSON endpoints of the site anonymously and compares their answers with exact or sorted
 * expectations. The report-period test asks for this period's and the next period's start and end
 * dates for each report type. The tree and role test seeds a folder with a quote in its name. The
 * profile test inserts tickets of a year with no other data, so every count below can be derived
 * from the seeded rows.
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
    /// The JSON endpoints: period dates of a work report (Worklog/Worklog/ajax/weeklyreport_getdt), the
    /// document tree (oa/Doc2/treejson), the knowledge base category's roles (helpdesk/ajax/KbRigh.ashx) and the ticket
    /// figures of the profile charts (profile/profile/ajax_profile_reporting/data).
    /// </summary>
    public class EndpointTests
    {
        /// <summary>
        /// Each row gives a report date, the type and the exact answer; the first two dates fall in
        /// the same week and get the same Monday-to-Friday ranges, the monthly end dates are not
        /// zero-padded, and "daily" yields {}.
        /// </summary>
        [Theory]
        [InlineData("2014/9/24", "weekly", "{ 'd1':'2014-09-22', 'd2':'2014-09-26' ,  'd3':'2014-09-29', 'd4':'2014-10-03' } ")]
        [InlineData("2014/9/28", "weekly", "{ 'd1':'2014-09-22', 'd2':'2014-09-26' ,  'd3':'2014-09-29', 'd4':'2014-10-03' } ")]
        [InlineData("2016/2/10", "monthly", "{ 'd1':'2016-02-01', 'd2':'2016-2-29' ,  'd3':'2016-03-01', 'd4':'2016-3-31' } ")]
        [InlineData("2014/11/5", "quarterly", "{ 'd1':'2014-10-01', 'd2':'2014-12-31' ,  'd3':'2015-01-01', 'd4':'2015-03-31' } ")]
        [InlineData("2014/6/30", "yearly", "{ 'd1':'2014-01-01', 'd2':'2014-12-31' ,  'd3':'2015-01-01', 'd4':'2015-12-31' } ")]
        [InlineData("2014/6/30", "daily", "{}")]
        public void A_report_period_gives_this_and_the_next_periods_dates(string dt, string types, string json)
        {
            SiteClient s = Site.Open();
            // The comparison is exact, including the quoting and spacing of the answer.
            Assert.Equal(json, s.Get("/Worklog/Worklog/ajax/weeklyreport_getdt.aspx?dt=" + Uri.EscapeDataString(dt) + "&types=" + types));
        }

        [Fact]
        public void The_document_tree_and_a_categorys_roles_come_as_text()
        {
            SiteClient s = Site.Open();
            // Each node's href joins the category id and its path after '$', and the nodes nest by
            // path under root 1.
            Assert.Equal("[{\"href\":\"#1$.1.\",\"link\":\"false\", \"text\":\"文档\", \"status\":{\"expanded\": true, \"selected\":true},\"nodes\":["
                + "{\"href\":\"#2$.1.2.\",\"link\":\"false\", \"text\":\"制度\"},"
                + "{\"href\":\"#3$.1.3.\",\"link\":\"false\", \"text\":\"手册\",\"nodes\":[{\"href\":\"#4$.1.3.4.\",\"link\":\"false\", \"text\":\"网络\"}]}]}]",
                s.Get("/oa/Doc2/treejson.aspx?rootid=1"));

            // a quote in a folder name stays inside the JSON string
            HttpExtras.Sql("insert into kb_cat (id, pid, catname, path, orderid) values (9001, 0, '12\" screens', '.9001.', 1) on conflict (id) do nothing;");
            // The id is fixed and the insert does nothing on conflict, so reruns keep a single
            // row; the quote must come back escaped as \".
            Assert.Contains("\"text\":\"12\\\" screens\"", s.Get("/oa/Doc2/treejson.aspx?rootid=9001"));

            string id = HttpExtras.Sql("select id from helpdesk_kbcategory where catname = '内部知识';");
            // The roles come back as a list ended by ';'.
            Assert.Equal("supporter;", s.Get("/helpdesk/ajax/KbRigh.ashx?id=" + id));
        }

        static List<string> Items(string json)
        {
            // Takes the inner text of each flat JSON object and sorts the items ordinally, so
            // checks do not depend on the order of the rows.
            return Regex.Matches(json, "\\{([^{}]*)\\}").Cast<Match>().Select(m => m.Groups[1].Value).OrderBy(x => x, StringComparer.Ordinal).ToList();
        }

        [Fact]
        public void The_profile_charts_count_tickets_by_category_department_month_and_supporter()
        {
            // tickets of 1950 only, entered here; the supporter is the administrator
            HttpExtras.Sql(@"delete from helpdesk_lists where createdate >= '1950-01-01' and createdate < '1951-01-01';
insert into helpdesk_lists (title, category1name, contactdept, createdate, handleby, handledate, hour)
select 'old ' || n, case when n <= 3 then 'Printers' else 'Mail' end, 'Dept ' || (n % 9), make_timestamp(1950, case when n <= 5 then 1 else 2 end, 10, 9, 0, 0),
       'Administrator', make_timestamp(1950, case when n <= 5 then 1 else 2 end, 11, 9, 0, 0), 1.5
from generate_series(1, 10) n;");
            // Seeded data: tickets 1–3 are Printers and 4–10 are Mail (3 and 7); tickets 1–5 are
            // in January and 6–10 in February; the department is "Dept " plus n mod 9, so tickets
            // 1 and 10 share Dept 1 and every other department has one ticket.
            SiteClient s = Site.Open();
            string url = "/profile/profile/ajax_profile_reporting/data.aspx?year=1950&t=";

            Assert.Equal("[{\"name\":\"Mail\",\"value\":7},{\"name\":\"Printers\",\"value\":3}]", s.Get(url + "intro_pie_cat"));

            // nine departments: the seven largest, then the other two as one
            string dept = s.Get(url + "intro_pie_dept");
            // Dept 1 is the only department with 2 tickets, so it comes first, and seven
            // departments of one ticket each remain.
            Assert.StartsWith("[{\"name\":\"Dept 1\",\"value\":2},", dept);
            Assert.EndsWith(",{\"name\":\"其它\",\"value\":2}]", dept);
            // The seven largest departments plus the merged entry give 8 items, the merged entry
            // holding the last two departments' one ticket each.
            Assert.Equal(8, Items(dept).Count);

            // January holds Printers 3 and Mail 2 (tickets 4 and 5); February holds Mail 5.
            Assert.Equal(new[] { "\"name\":\"1月\",\"value\":2,\"group\":\"Mail\"", "\"name\":\"1月\",\"value\":3,\"group\":\"Printers\"", "\"name\":\"2月\",\"value\":5,\"group\":\"Mail\"" },
                Items(s.Get(url + "intro_month")));

            Assert.Equal("[{\"name\":\"Administrator\",\"value\":10}]", s.Get(url + "support_count"));
            // each ticket's hours as decimal(9,0), as SQL Server casts them: 1.5 counts as 2
            Assert.Equal("[{\"name\":\"Administrator\",\"value\":20.0}]", s.Get(url + "support_during"));
            Assert.Equal(new[] { "\"name\":\"1月\",\"value\":5,\"group\":\"Administrator\"", "\"name\":\"2月\",\"value\":5,\"group\":\"Administrator\"" },
                Items(s.Get(url + "support_count_month")));
            // A year with no tickets answers with an empty array.
            Assert.Equal("[]", s.Get("/profile/profile/ajax_profile_reporting/data.aspx?year=1949&t=support_count"));

            // a manager's tickets count as a supporter's, a plain user's do not
            string tag = Guid.NewGuid().ToString("N").Substring(0, 6);
            // The :'tag' variables are filled from the dictionary; tickets 1–2 go to the manager
            // and 3–5 to the plain user.
            HttpExtras.Sql(@"insert into users_users (username, displayname, isenable) values ('m' || :'tag', 'Manager ' || :'tag', 1), ('u' || :'tag', 'User ' || :'tag', 1);
insert into users_usersinroles (uid, rolename) select uid, 'manager' from users_users where username = 'm' || :'tag';
insert into users_usersinroles (uid, rolename) select uid, 'users' from users_users where username = 'u' || :'tag';
insert into helpdesk_lists (title, category1name, createdate, handleby, handledate, hour)
select 'handled ' || n, 'Mail', '1950-03-01', case when n <= 2 then 'Manager ' else 'User ' end || :'tag', '1950-03-02', 1 from generate_series(1, 5) n;",
                new Dictionary<string, string> { { "tag", tag } });
            // Only the manager's two tickets are added next to the administrator's ten; the plain
            // user's three are left out.
            Assert.Equal("[{\"name\":\"Administrator\",\"value\":10},{\"name\":\"Manager " + tag + "\",\"value\":2}]", s.Get(url + "support_count"));
        }
    }
}
