/*
 * Covers the administration pages with an admin session and freshly registered users. Roles are
 * added, renamed, granted and deleted, and a user is added, edited, picked and deleted. A new user
 * registers on the module page, and a category is added, edited, offered by the ticket form and
 * counted by the trend report. Grid actions are links that call __doPostBack, so the helpers find
 * a row by its key text, read the event target and argument from its link, and replay them with
 * SiteClient.PostBack. Uid turns a user name into the id that the edit and rights pages take.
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
    /// Administration (Book/Admin users, roles and user roles, admin/Setright, admin/categories2, the user picker
    /// Book/Book/Popup, Book/Register).
    /// </summary>
    public class AdminTests
    {
        /// <summary>The uid of <paramref name="user"/> as the user list finds it.</summary>
        internal static string Uid(SiteClient admin, string user)
        {
            admin.Get("/Book/Admin/Userlists.aspx");
            admin.Submit(new Dictionary<string, string> { { "txtsearchname", user } }, "Button1");
            // The id comes from the edit link whose text is exactly the user name; escaping stops
            // characters in the name from acting as regex syntax.
            Match m = Regex.Match(admin.Html, "UsersEdit\\.aspx\\?id=(\\d+)\">" + Regex.Escape(user) + "<");
            Assert.True(m.Success, user + " is found in the user list");
            return m.Groups[1].Value;
        }

        /// <summary>The __doPostBack target of the link <paramref name="text"/> in the grid row that holds <paramref name="key"/>.</summary>
        static string RowLink(SiteClient s, string key, string text)
        {
            // Matches from a <tr to the first </tr>; the tempered (?!</tr>). keeps the match
            // inside one row, and Singleline lets it cross line breaks. The key must be the whole
            // text between a > and a <.
            Match row = Regex.Match(s.Html, "<tr[^>]*>(?:(?!</tr>).)*>" + Regex.Escape(key) + "<(?:(?!</tr>).)*</tr>", RegexOptions.Singleline);
            Assert.True(row.Success, key + " has a row");
            // The onclick quotes are HTML-encoded as &#39;, so the target and argument are the
            // texts between them and cannot contain &.
            Match link = Regex.Match(row.Value, "__doPostBack\\(&#39;([^&]*)&#39;,&#39;([^&]*)&#39;\\)\">" + text + "<");
            Assert.True(link.Success, key + " has a link " + text);
            // Click splits this on |, which works while neither part holds a |.
            return link.Groups[1].Value + "|" + link.Groups[2].Value;
        }

        static void Click(SiteClient s, string key, string text, IDictionary<string, string> values = null)
        {
            string[] target = RowLink(s, key, text).Split('|');
            // values, when given, are posted with the event, for example the text boxes of a row
            // in edit mode.
            s.PostBack(target[0], target[1], values);
        }

        [Fact]
        public void An_administrator_adds_renames_grants_and_deletes_a_role()
        {
            // Eight hex characters of a fresh GUID keep the role name unique across runs.
            string role = "role" + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/Book/Admin/editroles.aspx");
            admin.Submit(new Dictionary<string, string> { { "txtNewRole", role } }, "btnAdd");
            // A role added here shows 否 in its flag column, while seeded roles such as supporter
            // show 是.
            Assert.Matches("<td>" + role + "</td><td>否</td>", admin.Html);
            Assert.DoesNotMatch("<td>supporter</td><td>是</td><td>\\s*<a", admin.Html);   // system roles can't be edited

            Click(admin, role, "编辑");
            // In edit mode the role's text box holds its name. The alternation accepts name before
            // or after value, and the first group that matched gives the box's field name.
            string box = Regex.Match(admin.Html, "name=\"([^\"]*RoleList[^\"]*)\"[^>]*value=\"" + role + "\"|value=\"" + role + "\"[^>]*name=\"([^\"]*RoleList[^\"]*)\"").Groups.Cast<Group>().Skip(1).First(g => g.Success).Value;
            // The update link's target ends in RoleUpdate; posting it with the box set to the new
            // name renames the role.
            string target = Regex.Match(admin.Html, "__doPostBack\\(&#39;([^&]*RoleUpdate)&#39;").Groups[1].Value;
            admin.PostBack(target, "", new Dictionary<string, string> { { box, role + "x" } });
            Assert.Matches("<td>" + role + "x</td><td>否</td>", admin.Html);

            string user;
            Site.Register("rl", out user);
            string uid = Uid(admin, user);
            admin.Get("/admin/Setright.aspx?id=" + uid);
            // Checks the renamed role in the rights list; reloading the page then shows that the
            // grant was stored.
            admin.Submit(new Dictionary<string, string> { { "ctlRoles", role + "x" } }, "Button1");
            admin.Get("/admin/Setright.aspx?id=" + uid);
            Assert.Matches("value=\"" + role + "x\" checked=\"checked\"", admin.Html);
            admin.Get("/Book/Admin/UserRoles.aspx");
            // UserRoles lists each grant with a link to the user's rights page by uid.
            Assert.Matches("<td>" + role + "x</td><td><a href=\"../../admin/Setright.aspx\\?id=" + uid + "\">" + user + "</a>", admin.Html);

            admin.Get("/Book/Admin/editroles.aspx");
            Click(admin, role + "x", "删除");
            Assert.DoesNotContain(role, admin.Html);
            admin.Get("/Book/Admin/UserRoles.aspx");
            Assert.DoesNotContain(role, admin.Html);   // the user's grant goes with the role
        }

        [Fact]
        public void An_administrator_adds_edits_picks_and_deletes_a_user()
        {
            string user = "ue" + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/Book/Admin/UsersEdit.aspx");
            var fields = new Dictionary<string, string>
            {
                { "username", user }, { "password", "pw1" }, { "confirmpassword", "pw1" }, { "email", user + "@example.com" },
                { "txt_department", "QA" }, { "txt_displayname", "Old " + user }
            };
            // The same fields are posted twice: the first post adds the user, and the second is
            // refused because the name now exists.
            admin.Submit(fields, "add");
            Assert.Contains("添加成功", Site.Alerts(admin));
            admin.Submit(fields, "add");
            Assert.Contains("用户名存在", Site.Alerts(admin));

            string uid = Uid(admin, user);
            admin.Get("/Book/Admin/UsersEdit.aspx?id=" + uid);
            Assert.Equal("Old " + user, admin.Field("txt_displayname"));
            // cb_ismgr is posted as "on", the value the field reads back as while it is checked.
            admin.Submit(new Dictionary<string, string> { { "txt_displayname", "New " + user }, { "tel", "8123" }, { "cb_ismgr", "on" } }, "update");
            Assert.Contains("更新成功", Site.Alerts(admin));
            admin.Get("/Book/Admin/UsersEdit.aspx?id=" + uid);
            Assert.Equal("8123", admin.Field("tel"));
            Assert.Equal("on", admin.Field("cb_ismgr"));   // the manager flag is kept

            SiteClient s = Site.LogIn(user, "pw1");   // the password the administrator gave, kept by the update
            Assert.Contains("您好, New " + user, Site.Text(s));

            admin.Get("/Book/Admin/UsersEdit.aspx");
            Site.Follow(admin, "选择");   // the add form's picker (Book/Book/Popup)
            // The picker searches by txtAD and lists each match as an option whose title joins the
            // display name and email with $.
            admin.Submit(new Dictionary<string, string> { { "txtAD", user } }, "Search");
            Assert.Matches("<option value=\"0\" title=\"New " + user + "\\$" + user + "@example.com\">\\s*" + user + "\\s*</option>", admin.Html);
            // Moves option 0 to the chosen list with the mover's add button; Close then writes a
            // script handing name$display$email back to the opener.
            admin.Submit(new Dictionary<string, string> { { "BhMover1$left", "0" } }, "BhMover1$add");
            admin.Submit(null, "Close");
            Assert.Contains("window.opener.SetValue('" + user + "$New " + user + "$" + user + "@example.com')", admin.Html);

            admin.Get("/Book/Admin/UsersEdit.aspx?id=" + uid);
            // del removes the user; afterwards the list lacks the name and the old password is
            // refused.
            admin.Submit(null, "del");
            admin.Get("/Book/Admin/Userlists.aspx");
            Assert.DoesNotContain(user, admin.Html);
            s = Site.LogIn(user, "pw1");
            Assert.Contains("用户名或者密码错误", Site.Alerts(s));
        }

        [Fact]
        public void Someone_registers_on_the_module_register_page_and_lands_signed_in()
        {
            string user = "br" + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient s = Site.Open();
            s.Get("/Book/Register.aspx");
            s.Submit(new Dictionary<string, string>
            {
                { "username", user }, { "password", "pw-" + user }, { "confirmpassword", "pw-" + user },
                { "email", user + "@example.com" }, { "txt_department", "IT" }, { "txt_displayname", "Name " + user }
            }, "submit");
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("您好, Name " + user, Site.Text(s));

            // A new anonymous session repeats the name, and the module page refuses it as the main
            // register page does.
            s = Site.Open();
            s.Get("/Book/Register.aspx");
            s.Submit(new Dictionary<string, string> { { "username", user }, { "password", "x" }, { "confirmpassword", "x" }, { "email", "x@example.com" } }, "submit");
            Assert.Contains("用户名存在", Site.Alerts(s));
        }

        [Fact]
        public void An_administrator_adds_and_edits_a_category_that_the_ticket_form_offers_and_its_trend_counts()
        {
            string cat = "cat" + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/admin/categories2.aspx");
            // The parent's id is read from the parent dropdown's 网络 option, so the test does not
            // depend on seeded ids.
            string parent = Regex.Match(admin.Html, "<option value=\"(\\d+)\">网络</option>").Groups[1].Value;
            // The supporters field joins a real user and a made-up one with ;.
            admin.Submit(new Dictionary<string, string> { { "ddl_parentcategory", parent }, { "txt_catname", cat }, { "txt_orderid", "99" }, { "txt_usernames", "admin;nobody" + cat } }, "btnAdd");
            Assert.Contains("操作成功", Site.Alerts(admin));
            admin.Get("/admin/categories2.aspx");
            // Columns are name, parent, order and supporters, the supporters stored wrapped in
            // semicolons.
            Assert.Matches("<td>" + cat + "</td><td>网络</td><td>99</td><td>;admin;</td>", admin.Html);   // an unknown user is left out

            Click(admin, cat, "编辑");
            // Collected in page order, so the indexes below line up with the edit row's boxes.
            List<string> boxes = Regex.Matches(admin.Html, "name=\"([^\"]*GridView1\\$[^\"]*)\"").Cast<Match>().Select(m => m.Groups[1].Value).ToList();
            Assert.Equal(3, boxes.Count);   // name, order, supporters
            // The update link is the one whose argument is empty and whose text is 更新.
            string update = Regex.Match(admin.Html, "__doPostBack\\(&#39;([^&]*)&#39;,&#39;&#39;\\)\">更新<").Groups[1].Value;
            admin.PostBack(update, "", new Dictionary<string, string> { { boxes[0], cat + "x" }, { boxes[1], "98" }, { boxes[2], "admin" } });
            Assert.Matches("<td>" + cat + "x</td><td>网络</td><td>98</td><td>;admin;</td>", admin.Html);
            // The row's first cell is the category's id, which the ticket form and the trend
            // report take.
            string id = Regex.Match(admin.Html, "<td>(\\d+)</td><td>" + cat + "x</td>").Groups[1].Value;

            string user;
            SiteClient s = Site.Register("ct", out user);
            s.Get("/helpdesk/ticket_new.aspx");
            // Posting back on the first dropdown fills the second dropdown with that parent's
            // children.
            s.PostBack("ctl00$ContentPlaceHolder1$ddl_category1", "", new Dictionary<string, string> { { "ddl_category1", parent } });
            Assert.Contains("<option value=\"" + id + "\">" + cat + "x</option>", s.Html);
            s.Submit(new Dictionary<string, string> { { "ddl_category2", id }, { "txt_title", "Wifi of " + user }, { "txt_contents", "drops" }, { "txt_contacttel", "555" } }, "Button1");
            Assert.Contains("提交成功", Site.Alerts(s));

            string today = DateTime.Today.ToString("yyyy-MM-dd");   // the trend up to and including today
            // dt1 and dt2 are both today, a one-day range, so the single ticket gives one point of
            // value 1 grouped under the category.
            admin.Get("/helpdesk/ajax/ajax_ticket_reports_treading_cat_data.aspx?ids=" + id + "&dt1=" + today + "&dt2=" + today);
            Assert.Equal("[{\"name\":\"" + today + "\",\"value\":1,\"group\":\"" + cat + "x\"}]", admin.Html);
            admin.Get("/helpdesk/Reporting_Trending_Cat.aspx");
            // The trend page offers the category as a checkbox with its id as value.
            Assert.Contains("<input type=\"checkbox\" name=\"cat\" value=\"" + id + "\" />" + cat + "x", admin.Html);
        }
    }
}
