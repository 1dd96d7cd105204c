/*
 * Exercises the desktop ticket pages end to end: users registered per test file tickets, and the
 * seeded admin account acts as supporter on them. NewTicket submits the new-ticket form, expects
 * the success alert and reads the new id back from the user's own list; the tests then build
 * ticket_view, dashboard and calendar addresses from that id. Results are checked in page HTML,
 * tag-free text, alerts, form field values and the mails that Site.MailTo reads from the SMTP
 * sink's folder. Titles carry the user name or a GUID piece so each run finds its own tickets in
 * lists that every run shares. Pick drives the pop-up pickers and returns what they would write
 * back into the new-ticket form.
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
    /// Desktop pages: a user files a ticket and follows it; a supporter handles it.
    /// </summary>
    public class TicketTests
    {
        /// <summary>
        /// Prefix of the control names under the master page; postback targets need it in full,
        /// while the field names passed to Submit and PostBack are given bare.
        /// </summary>
        const string Main = "ctl00$ContentPlaceHolder1$";

        /// <summary>Files a ticket as the signed-in user and returns its id from the user's list.</summary>
        static int NewTicket(SiteClient s, string title)
        {
            s.Get("/helpdesk/ticket_new.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_title", title }, { "txt_contents", "details of " + title }, { "txt_contacttel", "555" } }, "Button1");
            Assert.Contains("提交成功", Site.Alerts(s));
            s.Get("/helpdesk/Ticket_my.aspx");
            // The id comes from the link whose text is exactly the title, so titles must be unique
            // in the user's list.
            Match m = Regex.Match(s.Html, "ticket_view\\.aspx\\?id=(\\d+)\">" + Regex.Escape(title) + "<");
            Assert.True(m.Success, "the new ticket is listed in my tickets");
            return int.Parse(m.Groups[1].Value);
        }

        [Fact]
        public void A_user_files_a_ticket_and_finds_it_in_my_tickets_with_its_counts()
        {
            string user;
            SiteClient s = Site.Register("tk", out user);
            string title = "Printer of " + user + " jams";
            int id = NewTicket(s, title);

            string text = Site.Text(s);
            // s is still on Ticket_my after NewTicket; a just-registered user has one ticket, so
            // both counts read 1, with the spaces coming from Text turning tags into blanks.
            Assert.Contains("全部 ( 1 )", text);
            Assert.Contains("未处理 ( 1 )", text);
            // Filtering on solved must hide the ticket, which nobody has handled yet.
            s.Get("/helpdesk/Ticket_my.aspx?processstatus=solved");
            Assert.DoesNotContain(title, s.Html);

            s.Get("/helpdesk/ticket_view.aspx?id=" + id);
            Assert.Contains("details of " + title, Site.Text(s));
            // "Name " plus the user is the display name Register sets, not a value typed into the
            // ticket form.
            Assert.Contains("Name " + user, Site.Text(s));   // contact filled in from the profile

            // MailTo polls up to 50 times at 200 ms, about 10 s, and takes the newest .eml
            // addressed to the contact; the address is Register's default one.
            string mail = Site.MailTo(user + "@example.com");   // the new-ticket template, sent to the contact
            Assert.Contains("[TicketID:" + id + "]", mail);
            Assert.Contains(title, mail);
        }

        [Fact]
        public void A_supporter_replies_sets_priority_status_and_hours_then_closes_and_reopens()
        {
            string user;
            SiteClient owner = Site.Register("sup", out user);
            int id = NewTicket(owner, "Mail of " + user + " fails");
            string page = "/helpdesk/ticket_view.aspx?id=" + id;

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get(page);
            admin.Submit(new Dictionary<string, string> { { "txtNewComment", "Restart the client, " + user } }, "btnreply");
            Assert.Contains("操作成功", Site.Alerts(admin));
            // The reply is newer than the new-ticket mail, so MailTo, searching newest first,
            // returns the reply.
            string mail = Site.MailTo(user + "@example.com");   // the reply template, every placeholder filled
            Assert.Contains("Restart the client, " + user, mail);
            Assert.DoesNotContain("$", mail);

            // The page is reloaded before each action so every post starts from the ticket page's
            // current form.
            admin.Get(page);
            // The drop-downs post back on change, so the new value goes with the event target
            // instead of through a button.
            admin.PostBack(Main + "ddl_priority", "", new Dictionary<string, string> { { "ddl_priority", "紧急" } });
            admin.Get(page);
            admin.PostBack(Main + "ddl_status", "", new Dictionary<string, string> { { "ddl_status", "pending" } });
            admin.Get(page);
            admin.Submit(new Dictionary<string, string> { { "txt_spenthours", "2" } }, "btnok");

            admin.Get(page);
            Assert.Contains("Restart the client, " + user, Site.Text(admin));
            Assert.Matches("<option selected=\"selected\" value=\"紧急\">", admin.Html);
            Assert.Matches("<option selected=\"selected\" value=\"pending\">", admin.Html);
            // StartsWith lets the check pass whether or not the stored hours come back with
            // decimals.
            Assert.StartsWith("2", admin.Field("txt_spenthours"));
            admin.Submit(new Dictionary<string, string> { { "txt_spenthours", "1.5" } }, "btnok");   // half hours too
            admin.Get(page);
            Assert.StartsWith("1.5", admin.Field("txt_spenthours"));

            // Null fields mean only the button is pressed and the form's own values are sent.
            admin.Submit(null, "btnclose");
            admin.Get(page);
            Assert.Contains("该问题已经关闭", Site.Text(admin));
            admin.Submit(null, "btnclose");   // now "重新开启"
            admin.Get(page);
            Assert.DoesNotContain("该问题已经关闭", Site.Text(admin));

            // The owner finds the ticket under pending, the status the supporter set, after the
            // close and reopen.
            owner.Get("/helpdesk/Ticket_my.aspx?processstatus=pending");
            Assert.Contains("Mail of " + user + " fails", owner.Html);
        }

        [Fact]
        public void A_supporter_solves_and_closes_a_users_ticket()
        {
            string user;
            int id = NewTicket(Site.Register("slv", out user), "Phone of " + user + " is mute");
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/ticket_view.aspx?id=" + id);
            // One button both solves and closes, which the two checks below show: the closed text
            // and status solved.
            admin.Submit(null, "btnsolvedclose");
            admin.Get("/helpdesk/ticket_view.aspx?id=" + id);
            Assert.Contains("该问题已经关闭", Site.Text(admin));
            Assert.Matches("<option selected=\"selected\" value=\"solved\">", admin.Html);
        }

        [Fact]
        public void A_supporter_assigns_a_ticket_from_the_dashboard_and_it_shows_under_assignments()
        {
            string user;
            string title = "Scanner of " + Guid.NewGuid().ToString("N").Substring(0, 8);
            int id = NewTicket(Site.Register("asg", out user), title);

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/Dashboard_.aspx");
            // An empty status filter lists the new, unhandled ticket, and the id filter narrows
            // the list to it.
            admin.Submit(new Dictionary<string, string> { { "ddl_processstatus", "" }, { "txt_tickid", id.ToString() } }, "Button1");
            // The checkbox's name and value may come in either order, so there are two
            // alternatives and group 1 or 2 holds the name.
            Match box = Regex.Match(admin.Html, "name=\"([^\"]*CheckBox1)\"[^>]*value=\"" + id + "\"|value=\"" + id + "\"[^>]*name=\"([^\"]*CheckBox1)\"");
            Assert.True(box.Success, "the ticket is listed on the dashboard");
            string name = box.Groups[1].Success ? box.Groups[1].Value : box.Groups[2].Value;
            // The filters are sent again so the assignment posts against the same filtered list;
            // the ticket then shows for this session both under assignme and under iassign.
            admin.Submit(new Dictionary<string, string> { { name, id.ToString() }, { "ddl_assign", "1" }, { "ddl_processstatus", "" }, { "txt_tickid", id.ToString() } }, "btn_assign");

            admin.Get("/helpdesk/Dashboard_assign.aspx?types=assignme");
            Assert.Contains(title, admin.Html);
            admin.Get("/helpdesk/Dashboard_assign.aspx?types=iassign");
            Assert.Contains(title, admin.Html);
            admin.Get("/helpdesk/Dashboard.aspx");
            // [1-9] demands a count that does not start with zero.
            Assert.Matches("指派给我的问题 [1-9]", Site.Text(admin));
            admin.Get("/helpdesk/Dashboard_main.aspx");   // my unsolved tickets (a frame's list that no link reaches)
            Assert.Contains("ticket_view.aspx?id=" + id + "\">" + title + "<", admin.Html);
        }

        [Fact]
        public void The_ticket_management_list_opens_a_ticket_from_its_id_its_title_and_its_process_link()
        {
            string user;
            string word = "Keyboard" + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient owner = Site.Register("mgt", out user);
            int id = NewTicket(owner, word + " A");
            NewTicket(owner, word + " B");

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/Dashboard_.aspx");
            // Both tickets carry the search word, so the list holds at least their two rows.
            admin.Submit(new Dictionary<string, string> { { "ddl_processstatus", "" }, { "txt_key", word } }, "Button1");
            // newest first: ticket A is the second row, which also has 处理
            MatchCollection links = Regex.Matches(admin.Html, "href='([^']+)'>\\s*(" + id + "|" + word + " A|处理)\\s*<");
            // Three links carry these texts, and every one, whatever its text, must open ticket A,
            // as the loop checks through lbl_title.
            Assert.Equal(3, links.Count);
            foreach (Match link in links)
            {
                // The list's hrefs are relative to /helpdesk/.
                admin.Get("/helpdesk/" + link.Groups[1].Value);
                Assert.Contains("lbl_title\">" + word + " A<", admin.Html);
            }
        }

        [Fact]
        public void The_ticket_page_links_its_user_to_the_users_page()
        {
            string user;
            int id = NewTicket(Site.Register("usr", out user), "Monitor of " + user);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/ticket_view.aspx?id=" + id);
            // The user link is relative too; its page's username field must hold the name
            // registered above.
            admin.Get("/helpdesk/" + Regex.Match(admin.Html, "hl_username\" href=\"([^\"]+)\"").Groups[1].Value);
            Assert.Equal(user, admin.Field("username"));
        }

        [Fact]
        public void A_handled_ticket_shows_on_the_answer_calendar_of_its_month()
        {
            string user;
            string title = "Calendar of " + Guid.NewGuid().ToString("N").Substring(0, 8);
            int id = NewTicket(Site.Register("cal", out user), title);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/ticket_view.aspx?id=" + id);
            // A reply is what counts as handling the ticket for the calendar.
            admin.Submit(new Dictionary<string, string> { { "txtNewComment", "on it" } }, "btnreply");

            // The calendar is opened without parameters, and the check expects the just-handled
            // ticket on the page it opens with.
            admin.Get("/helpdesk/AnswerCalendar.aspx");
            Assert.Contains(title, admin.Html);
            Assert.Contains("ticket_view.aspx?id=" + id, admin.Html);
        }

        [Fact]
        public void A_user_opening_someone_elses_ticket_is_sent_to_the_access_denied_page()
        {
            string owner, other;
            int id = NewTicket(Site.Register("own", out owner), "Secret of " + owner);

            SiteClient s = Site.Register("oth", out other);
            s.Get("/helpdesk/ticket_view.aspx?id=" + id);
            // Url is the address after redirects, so it shows where the refused request ended.
            Assert.EndsWith("/helpdesk/deny.aspx", s.Url.AbsolutePath);
            Assert.Contains("拒绝访问", Site.Text(s));
            Assert.DoesNotContain("Secret of " + owner, s.Html);
        }

        /// <summary>Opens the picker that the new-ticket page's 选择 link names, moves the entry shown as `entry` from its list across and
        /// gives back what the page's SetOpValue puts into each field that the link names.</summary>
        static Dictionary<string, string> Pick(SiteClient s, string picker, string entry)
        {
            s.Get("/helpdesk/ticket_new.aspx");
            // Group 1 is the inside of the array passed to pop, naming the form fields the picker
            // fills.
            Match link = Regex.Match(s.Html, "<a href=\"" + picker + "\" onclick=\"return pop\\(this.href, \\[(.*?)\\]\\)\">选择</a>");
            Assert.True(link.Success, picker + " linked");
            // Field names are what follows ContentPlaceHolder1_ in each quoted id, kept in the
            // array's order.
            string[] fields = Regex.Matches(link.Groups[1].Value, "ContentPlaceHolder1_(\\w+)'").Cast<Match>().Select(m => m.Groups[1].Value).ToArray();
            s.Get(picker);
            // The option whose text is the entry gives its numeric value, posted as the mover's
            // left-list choice with its add button; Close then answers with a page calling
            // window.opener.SetOpValue.
            s.Submit(new Dictionary<string, string> { { "BhMover1$left", Regex.Match(s.Html, "<option value=\"(\\d+)\"[^>]*>\\s*" + Regex.Escape(entry) + "\\s*<").Groups[1].Value } }, "BhMover1$add");
            s.Submit(null, "Close");
            // SetOpValue gets one string with the values joined by '$'.
            string[] parts = Regex.Match(s.Html, "window\\.opener\\.SetOpValue\\('([^']*)'\\)").Groups[1].Value.Split('$');
            // Zip pairs fields with values by position and drops any surplus; if the link names
            // txt_contactname and txt_contactdept and the string is 'admin$IT', the result maps
            // them to admin and IT.
            return fields.Zip(parts, (f, v) => new { f, v }).ToDictionary(x => x.f, x => x.v);
        }

        [Fact]
        public void The_new_tickets_pickers_fill_its_contact_and_pc_fields()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/pc_login_scan_hardware.aspx");   // a seeded scan imported into the PC list
            // The import is requested as a GET to the page's formaction, with ids set to
            // FIN-PC-002's row value, so that PopPc lists that PC.
            admin.Get("/helpdesk/" + Regex.Match(admin.Html, "formaction=\"([^\"]+)\"").Groups[1].Value + "?ids="
                + Regex.Match(admin.Html, "name=\"ids\" value=\"(\\d+)\" /></td><td>FIN-PC-002<").Groups[1].Value);

            Dictionary<string, string> contact = Pick(admin, "popuseranddept.aspx", "admin (IT)");
            Assert.Equal("admin", contact["txt_contactname"]);
            Assert.Equal("IT", contact["txt_contactdept"]);
            Assert.Equal("admin@localhost", contact["txt_contactemail"]);

            // The PC list shows the entry as "(FIN-PC-002)", matched with any whitespace around
            // it.
            Dictionary<string, string> pc = Pick(admin, "PopPc.aspx", "(FIN-PC-002)");
            Assert.Equal("FIN-PC-002", pc["pcname"]);
            Assert.Equal("Windows 11 Pro", pc["os"]);
            Assert.Equal("Lenovo", pc["txt_mainboardmanufacturer"]);
        }
    }
}
