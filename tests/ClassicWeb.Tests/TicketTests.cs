/*
 * Exercises the ticket pages through signed-in SiteClient sessions, plus raw HttpWebRequest posts
 * that reuse the session's cookies. CreateTicket opens a blank ticket from the list and posts Save
 * with the given fields. FindTicket then filters the list by subject, reads the id from the link
 * and clears the filter. Label1 and SelectedText read the message label and a dropdown's selected
 * text. Upload builds a multipart form by hand, PostWithout posts the form minus one field, and
 * WaitForMail polls the mail folder for a new message.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The jobs of the ticket area: the ticket page (new, edit, assign, status and priority, due date by
    // SLA, comments, attachments, the resolution mailed to the user, delete) and the ticket list.
    public class TicketTests
    {
        /// <summary>
        /// Tickets are saved through a postback aimed at this full button name rather than a plain
        /// form submit.
        /// </summary>
        const string Save = "ctl00$ContentPlaceHolder1$Button_Save";

        /// <summary>
        /// Eight hex digits from a new GUID make each subject unique, so filters and mail searches
        /// find only this run's ticket.
        /// </summary>
        static string NewSubject(string what)
        {
            return what + " " + Guid.NewGuid().ToString("N").Substring(0, 8);
        }

        // Creates a ticket from the menu's ticket list and returns its id.
        static int CreateTicket(SiteClient s, string subject, IDictionary<string, string> values = null)
        {
            s.Get("TicketList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/TicketPage.aspx", s.Url.AbsolutePath);
            var all = new Dictionary<string, string> { { "Subject", subject }, { "Text", "Reported by a test" } };
            // Caller values override the defaults, e.g. a Text entry in values replaces "Reported
            // by a test".
            if (values != null) foreach (var v in values) all[v.Key] = v.Value;
            s.PostBack(Save, "", all);
            // A successful save returns to the list; staying on TicketPage would mean validation
            // refused it.
            Assert.EndsWith("/TicketList.aspx", s.Url.AbsolutePath);
            return FindTicket(s, subject);
        }

        // The id of the ticket with this subject, through the list's filter (cleared again afterwards,
        // since the list keeps a user's filter).
        static int FindTicket(SiteClient s, string subject)
        {
            s.Get("TicketList.aspx");
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", subject } }, "buttonFilter");
            // The subject is regex-escaped and must be followed by '<', so the link text must
            // equal it exactly, not merely begin with it.
            Match m = Regex.Match(s.Html, "href=\"TicketPage\\.aspx\\?ID=(\\d+)\">" + Regex.Escape(subject) + "<");
            // The filter is cleared before returning, whether or not a link was found.
            s.Submit(null, "buttonClear");
            // 0 means no ticket with this subject is listed, which callers use to assert a refused
            // or deleted ticket.
            return m.Success ? int.Parse(m.Groups[1].Value) : 0;
        }

        static string Label1(SiteClient s)
        {
            // The label's text is returned HTML-decoded; an absent label gives an empty string,
            // not null.
            Match m = Regex.Match(s.Html, "id=\"ctl00_ContentPlaceHolder1_Label1\"[^>]*>([^<]*)<");
            return m.Success ? WebUtility.HtmlDecode(m.Groups[1].Value) : "";
        }

        static string SelectedText(SiteClient s, string list)
        {
            // Singleline lets .*? span lines inside the select, and the lazy match stops at its
            // first closing tag.
            Match select = Regex.Match(s.Html, "<select[^>]*name=\"ctl00\\$ContentPlaceHolder1\\$" + list + "\"[^>]*>(.*?)</select>", RegexOptions.Singleline);
            // Only an option rendered with selected="selected" before value counts; with none, the
            // empty group decodes to "".
            Match option = Regex.Match(select.Groups[1].Value, "<option selected=\"selected\" value=\"[^\"]*\">([^<]*)<");
            return WebUtility.HtmlDecode(option.Groups[1].Value);
        }

        [Fact]
        public void Create_WithEmptySubject_IsRefused()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("TicketPage.aspx");

            // The post goes straight to a blank TicketPage without using the list's Insert button.
            s.PostBack(Save, "", new Dictionary<string, string> { { "Subject", "" }, { "Text", "no subject given" } });

            Assert.EndsWith("/TicketPage.aspx", s.Url.AbsolutePath);
            // The refusal names the missing field in parentheses in the label.
            Assert.Contains("(Subject)", Label1(s));
        }

        [Fact]
        public void Create_FromTheMenu_IsListedAndReadBack()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string subject = NewSubject("Printer jammed");

            int id = CreateTicket(s, subject, new Dictionary<string, string> { { "CategoryList", "1" }, { "TypeList", "1" } });

            Assert.True(id > 0);
            s.Get("TicketPage.aspx?ID=" + id);
            Assert.Equal(subject, s.Field("Subject"));
            Assert.Equal("Hardware", SelectedText(s, "CategoryList"));
            // UserList was not posted, and the ticket's user reads back as the signed-in
            // administrator.
            Assert.Equal("admin [Helpdesk Administrator]", SelectedText(s, "UserList"));
            Assert.Contains("Reported by a test", s.Html);
        }

        [Fact]
        public void Edit_AssignsAndSetsStatusAndPriority()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string subject = NewSubject("Mouse broken");
            int id = CreateTicket(s, subject);

            s.Get("TicketPage.aspx?ID=" + id);
            // One save changes the subject, assignee, status and priority together; the redirect
            // to the list confirms it passed validation.
            s.PostBack(Save, "", new Dictionary<string, string> {
                { "Subject", subject + " (edited)" }, { "AdminList", "1" }, { "StatusList", "2" }, { "PriorityList", "4" } });
            Assert.EndsWith("/TicketList.aspx", s.Url.AbsolutePath);

            s.Get("TicketPage.aspx?ID=" + id);
            Assert.Equal(subject + " (edited)", s.Field("Subject"));
            Assert.Equal("admin [Helpdesk Administrator]", SelectedText(s, "AdminList"));
            Assert.Equal("In progress", SelectedText(s, "StatusList"));
            Assert.Equal("Urgent", SelectedText(s, "PriorityList"));
            // the change log of the ticket lists both writes
            Assert.Contains("<td>TTicket</td><td>Insert</td>", s.Html);
            Assert.Contains("<td>TTicket</td><td>Update</td>", s.Html);
        }

        [Fact]
        public void DueDate_IsProposedFromTheSla()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("TicketPage.aspx");

            // the seeded SLA covers hardware: choosing a priority proposes its due date
            s.PostBack("ctl00$ContentPlaceHolder1$PriorityList", "", new Dictionary<string, string> { { "CategoryList", "1" }, { "PriorityList", "3" } });

            // DateDue is parsed with the exact yyyy-MM-dd HH:mm form, so ParseExact throws if the
            // page fills it differently.
            string due = s.Field("DateDue");
            DateTime d = DateTime.ParseExact(due, "yyyy-MM-dd HH:mm", null);
            // The checks ask only for a later day, hour 8 and a weekday, since the exact date
            // depends on the SLA and on the day the test runs.
            Assert.True(d > DateTime.Today, due);
            Assert.Equal(8, d.Hour);
            Assert.NotEqual(DayOfWeek.Saturday, d.DayOfWeek);
            Assert.NotEqual(DayOfWeek.Sunday, d.DayOfWeek);
        }

        [Fact]
        public void DueDate_BeforeTheTicketDate_IsRefused()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string subject = NewSubject("Due yesterday");
            s.Get("TicketPage.aspx");

            // Yesterday lies before any ticket saved now, so the due date check must fail.
            s.PostBack(Save, "", new Dictionary<string, string> {
                { "Subject", subject }, { "DateDue", DateTime.Today.AddDays(-1).ToString("yyyy-MM-dd") } });

            Assert.EndsWith("/TicketPage.aspx", s.Url.AbsolutePath);
            Assert.Equal("Warning due date", Label1(s));
            // FindTicket returning 0 shows that nothing was stored.
            Assert.Equal(0, FindTicket(s, subject));
        }

        [Fact]
        public void Comment_IsAddedToTheTicket()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            int id = CreateTicket(s, NewSubject("Screen dark"));
            string comment = NewSubject("Called the user back");

            s.Get("TicketPage.aspx?ID=" + id);
            // The comment box has its own Save button inside the Comments control, posted by its
            // full name.
            s.PostBack("ctl00$ContentPlaceHolder1$Comments$Button_Save", "", new Dictionary<string, string> { { "Comments$Description", comment } });

            s.Get("TicketPage.aspx?ID=" + id);
            Assert.Contains(comment, s.Html);
        }

        [Fact]
        public void Attachment_IsUploadedAndDownloaded()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            int id = CreateTicket(s, NewSubject("Error message"));
            // The trailing newline must survive the round trip, since the download is compared
            // exactly through s.Html.
            byte[] content = Encoding.ASCII.GetBytes("error 0x42 at startup\n");

            s.Get("TicketPage.aspx?ID=" + id);
            // The page is posted as multipart/form-data by Upload, which shares the session's
            // cookies.
            string html = Upload(s, "Button_Upload", "FileUpload_Attachment", "error.txt", content,
                new Dictionary<string, string> { { "Attachments$Description", "screen text" } });
            Assert.Contains(">error.txt<", html);

            s.Get("TicketPage.aspx?ID=" + id);
            // The download link is a __doPostBack call with HTML-encoded quotes; the capture is
            // the control name that raises it.
            Match link = Regex.Match(s.Html, "__doPostBack\\(&#39;([^&]*LinkDownload)&#39;");
            Assert.True(link.Success);
            // The postback answers with the file itself, so s.Html holds its contents.
            s.PostBack(link.Groups[1].Value, "", null);
            Assert.Equal("error 0x42 at startup\n", s.Html);
        }

        [Fact]
        public void Resolution_IsMailedToTheUser()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string subject = NewSubject("Keyboard sticks");
            int id = CreateTicket(s, subject, new Dictionary<string, string> { { "UserList", "2" } });
            string mailDir = Site.MailDir();
            // Files already in the mail folder are remembered, so only mails written after this
            // point are searched.
            Directory.CreateDirectory(mailDir);
            HashSet<string> before = new HashSet<string>(Directory.GetFiles(mailDir));

            // the address is the ticket's user's (the seeded user)
            s.Get("TicketPage.aspx?ID=" + id);
            // The reply checkbox is posted ticked as its own event first, so the following Save
            // runs with the reply on.
            s.PostBack("ctl00$ContentPlaceHolder1$CheckBox_EmailReply", "", new Dictionary<string, string> { { "ctl00$ContentPlaceHolder1$CheckBox_EmailReply", "on" } });
            s.PostBack(Save, "", new Dictionary<string, string> { { "Resolution", "Keyboard cleaned" } });
            Assert.EndsWith("/TicketList.aspx", s.Url.AbsolutePath);

            // The mail is found by its unique subject; WaitForMail returns null after about five
            // seconds, which fails the Contains checks.
            string mail = WaitForMail(mailDir, before, subject);
            Assert.Contains("To: user@helpdesk.local", mail);
            Assert.Contains("Keyboard cleaned", mail);
            // the mail is kept with the ticket (its e-mails tab), which now offers a reply
            s.Get("TicketPage.aspx?ID=" + id);
            Assert.Contains("Button_EmailReply", s.Html);
            Assert.Contains("Your ticket:", s.Html);
        }

        [Fact]
        public void Resolution_ToAnAddressThatIsNoEmail_IsNotSent()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            int id = CreateTicket(s, NewSubject("Phone silent"));

            s.Get("TicketPage.aspx?ID=" + id);
            s.PostBack("ctl00$ContentPlaceHolder1$CheckBox_EmailReply", "", new Dictionary<string, string> { { "ctl00$ContentPlaceHolder1$CheckBox_EmailReply", "on" } });
            s.PostBack(Save, "", new Dictionary<string, string> { { "EmailTo", "nobody" }, { "Resolution", "Volume up" } });

            // An EmailTo that is not an address keeps Save on the ticket page with (Email) in the
            // label.
            Assert.Contains("/TicketPage.aspx", s.Url.AbsolutePath);
            Assert.Contains("(Email)", Label1(s));
            s.Get("TicketPage.aspx?ID=" + id);
            // No reply button shows that no mail was kept with the ticket.
            Assert.DoesNotContain("Button_EmailReply", s.Html);
        }

        [Fact]
        public void TicketList_FiltersSortsAndShowsColumns()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string token = Guid.NewGuid().ToString("N").Substring(0, 8);
            // The subjects sort to opposite ends and share one token, so a wildcard filter shows
            // both of them and no other tickets.
            string a = "Aardvark " + token, z = "Zebra " + token;
            CreateTicket(s, a);
            CreateTicket(s, z);

            s.Get("TicketList.aspx");
            // finally clears the filter even when an assertion fails, so later tests do not start
            // from a filtered list.
            try
            {
                s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", z } }, "buttonFilter");
                Assert.Contains(">" + z + "<", s.Html);
                Assert.DoesNotContain(">" + a + "<", s.Html);
                Assert.Contains("Sort$TICKET_DATEDUE", s.Html);

                // * matches any text: both tickets, then sorted by subject one way and the other
                s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", "*" + token } }, "buttonFilter");
                // Posting the same sort twice reverses the order. Comparing where a stands against
                // z before and after shows the direction flipped, without assuming which order
                // comes first.
                s.PostBack("ctl00$ContentPlaceHolder1$GridView1", "Sort$TICKET_SUBJECT", null);
                bool first = s.Html.IndexOf(">" + a + "<") < s.Html.IndexOf(">" + z + "<");
                s.PostBack("ctl00$ContentPlaceHolder1$GridView1", "Sort$TICKET_SUBJECT", null);
                bool second = s.Html.IndexOf(">" + a + "<") < s.Html.IndexOf(">" + z + "<");
                Assert.Contains(">" + a + "<", s.Html);
                Assert.Contains(">" + z + "<", s.Html);
                Assert.NotEqual(first, second);
            }
            finally
            {
                s.Submit(null, "buttonClear");
            }

            // a column unticked in the column chooser leaves the list, for this user, until ticked again
            const string channel = "ctl00$ContentPlaceHolder1$ListColumns1$Column8";
            const string ok = "ctl00$ContentPlaceHolder1$ListColumns1$Button_OK";
            // The ITEMCHANNEL_NAME sort link in the header shows whether the column controlled by
            // the channel box is on the list.
            Assert.Contains("Sort$ITEMCHANNEL_NAME", s.Html);
            try
            {
                // PostWithout presses OK with every ticked box except this one, so the column is
                // saved as unticked.
                PostWithout(s, ok, channel);
                s.Get("TicketList.aspx");
                Assert.DoesNotContain("Sort$ITEMCHANNEL_NAME", s.Html);
            }
            finally
            {
                // Posting the box as on restores the column for this user even if the check above
                // failed.
                s.PostBack(ok, "", new Dictionary<string, string> { { channel, "on" } });
            }
            Assert.Contains("Sort$ITEMCHANNEL_NAME", s.Html);

            // a user whose role sees the team's tickets gets the same filtered list
            s.Get("RoleList.aspx");
            s.Submit(null, "Button_Insert");
            // The new role's grid row for Tickets is located by its label. The ctlNN part of its
            // checkbox id then gives the path to that row's chkTeam box.
            string tickets = Regex.Match(s.Html, "<td>Tickets</td><td>\\s*<input id=\"[^\"]*_(ctl\\d+)_chkSelect\"").Groups[1].Value;
            Assert.NotEqual("", tickets);
            s.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", new Dictionary<string, string> { { "Name", "Team tickets " + token }, { "ctl00$ContentPlaceHolder1$GridView1$" + tickets + "$chkTeam", "on" } });
            int role = Lists.IdOf(s, "RolePage", "Team tickets " + token);
            string member = "t" + token;
            s.Get("UserList.aspx");
            s.Submit(null, "Button_Insert");
            s.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", new Dictionary<string, string> { { "Username", member }, { "Password", "pw" }, { "Password2", "pw" }, { "RoleList", role.ToString() } });
            SiteClient m = Site.LogIn(member, "pw");
            m.Get("TicketList.aspx");
            m.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", z } }, "buttonFilter");
            Assert.Contains(">" + z + "<", m.Html);
            Assert.DoesNotContain(">" + a + "<", m.Html);
        }

        [Fact]
        public void Delete_RemovesTheTicket()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string subject = NewSubject("Duplicate report");
            int id = CreateTicket(s, subject);

            s.Get("TicketPage.aspx?ID=" + id);
            s.Submit(null, "Button_Delete");

            Assert.EndsWith("/TicketList.aspx", s.Url.AbsolutePath);
            // After the delete, the list's filter finds no ticket with this subject.
            Assert.Equal(0, FindTicket(s, subject));
        }

        [Fact]
        public void ConfirmDef_IsAddedAndEdited()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = NewSubject("Approval");

            s.Get("ConfirmDefList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/ConfirmDefPage.aspx", s.Url.AbsolutePath);
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "Description", "first" }, { "EntityTypeList", "131072" }, { "Level", "2" }, { "UserList", "1" } }, "Button_Save");
            Assert.EndsWith("/ConfirmDefList.aspx", s.Url.AbsolutePath);
            Assert.Contains(name, s.Html);

            // The largest ConfirmDefPage id on the list is taken as the definition just saved.
            int id = int.Parse(Regex.Matches(s.Html, "ConfirmDefPage\\.aspx\\?ID=(\\d+)").Cast<Match>().Max(m => int.Parse(m.Groups[1].Value)).ToString());
            s.Get("ConfirmDefPage.aspx?ID=" + id);
            Assert.Equal(name, s.Field("Name"));
            Assert.Equal("2", s.Field("Level"));
            Assert.Equal("Order", SelectedText(s, "EntityTypeList"));
            Assert.Equal("admin [Helpdesk Administrator]", SelectedText(s, "UserList"));
            s.Submit(new Dictionary<string, string> { { "Description", "second" } }, "Button_Save");

            s.Get("ConfirmDefPage.aspx?ID=" + id);
            Assert.Equal("second", s.Field("Description"));
        }

        [Fact]
        public void Confirmation_IsRequestedAndConfirmed()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("ConfirmDefList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Name", NewSubject("Ticket approval") }, { "Level", "1" }, { "UserList", "1" } }, "Button_Save");
            int id = CreateTicket(s, NewSubject("New laptop wanted"));

            // the scheduler's service asks for the confirmations the definitions call for
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(s.Url, "Service.asmx/ProcessAll"));
            req.Method = "POST";
            req.ContentType = "application/x-www-form-urlencoded";
            req.ContentLength = 0;
            req.Timeout = 300000;
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
                Assert.Equal(HttpStatusCode.OK, resp.StatusCode);

            s.Get("TicketPage.aspx?ID=" + id);
            // The confirmation label appears while a confirmation waits for an answer and is gone
            // after ButtonConfirm.
            Assert.Contains("ctl00_ContentPlaceHolder1_LabelConfirmation", s.Html);
            s.PostBack("ctl00$ContentPlaceHolder1$ButtonConfirm", "", new Dictionary<string, string> { { "ConfirmNote", "approved by test" } });

            Assert.EndsWith("/TicketPage.aspx", s.Url.AbsolutePath);
            Assert.DoesNotContain("ctl00_ContentPlaceHolder1_LabelConfirmation", s.Html);
            Assert.Contains("approved by test", s.Html);
            Assert.Contains("Confirmation confirmed", s.Html);
        }

        static string WaitForMail(string mailDir, HashSet<string> before, string text)
        {
            // There are 50 tries, 100 ms apart, about five seconds in all. Each try rereads every
            // new file and returns the first that contains the text, or null once the tries run
            // out.
            for (int i = 0; i < 50; i++)
            {
                string mail = Directory.GetFiles(mailDir).Where(f => !before.Contains(f)).Select(File.ReadAllText)
                    .FirstOrDefault(m => m.Contains(text));
                if (mail != null) return mail;
                Thread.Sleep(100);
            }
            return null;
        }

        // Posts the page's form as multipart/form-data with a file, as a browser does for an upload
        // field, pressing the given submit button; returns the page that comes back.
        static string Upload(SiteClient s, string button, string fileField, string fileName, byte[] content, IDictionary<string, string> values)
        {
            // Only the first form on the page is read; fields outside it are not sent.
            string form = Regex.Match(s.Html, "<form\\b[^>]*>(.*?)</form>", RegexOptions.Singleline).Groups[1].Value;
            var fields = new List<KeyValuePair<string, string>>();
            string buttonName = null, fileName2 = null;
            foreach (Match m in Regex.Matches(form, "<input\\b[^>]*>"))
            {
                // An input without a type counts as text, as in HTML.
                string name = Attr(m.Value, "name"), type = (Attr(m.Value, "type") ?? "text").ToLowerInvariant();
                if (name == null) continue;
                // The file input and the pressed button are found by name suffix and written
                // separately. Other submit buttons are left out, as a browser sends only the one
                // pressed.
                if (type == "file") { if (name.EndsWith("$" + fileField)) fileName2 = name; continue; }
                if (type == "submit") { if (name.EndsWith("$" + button)) buttonName = name; continue; }
                // Checkboxes and radios are sent only when their tag contains checked.
                if (type == "button" || type == "image" || ((type == "checkbox" || type == "radio") && !m.Value.Contains("checked"))) continue;
                string value = Attr(m.Value, "value") ?? "";
                // Overrides match by the suffix after $, e.g. the key Attachments$Description
                // matches ctl00$ContentPlaceHolder1$Attachments$Description. When several keys
                // match, the last one in the dictionary wins.
                foreach (var v in values) if (name.EndsWith("$" + v.Key)) value = v.Value;
                fields.Add(new KeyValuePair<string, string>(name, value));
            }
            foreach (Match m in Regex.Matches(form, "<select\\b[^>]*name=\"([^\"]*)\"[^>]*>(.*?)</select>", RegexOptions.Singleline))
            {
                Match o = Regex.Match(m.Groups[2].Value, "<option selected=\"selected\" value=\"([^\"]*)\"");
                // A select with no selected option posts its first option's value, as a browser
                // would.
                if (!o.Success) o = Regex.Match(m.Groups[2].Value, "<option[^>]*value=\"([^\"]*)\"");
                fields.Add(new KeyValuePair<string, string>(WebUtility.HtmlDecode(m.Groups[1].Value), WebUtility.HtmlDecode(o.Groups[1].Value)));
            }
            // The button's name goes last with a dummy value; ASP.NET raises its click from that
            // name being present in the post.
            fields.Add(new KeyValuePair<string, string>(buttonName, "x"));

            // A random GUID boundary makes a clash with the field text unlikely.
            string boundary = "----" + Guid.NewGuid().ToString("N");
            var body = new MemoryStream();
            Action<string> write = t => { byte[] b = Encoding.UTF8.GetBytes(t); body.Write(b, 0, b.Length); };
            foreach (var f in fields)
                write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + f.Key + "\"\r\n\r\n" + f.Value + "\r\n");
            // The file part comes after all the fields, named after the page's file input and
            // carrying the test's filename. Its bytes are written raw, not through the UTF-8
            // writer.
            write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + fileName2 + "\"; filename=\"" + fileName + "\"\r\nContent-Type: text/plain\r\n\r\n");
            body.Write(content, 0, content.Length);
            // The CRLF before the closing boundary separates it from the file bytes, and the
            // trailing -- ends the body.
            write("\r\n--" + boundary + "--\r\n");

            // The post goes to the form's own action, decoded and resolved against the current
            // URL, so a relative action lands on the same page.
            string action = WebUtility.HtmlDecode(Regex.Match(s.Html, "<form\\b[^>]*action=\"([^\"]*)\"").Groups[1].Value);
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(s.Url, action));
            req.Method = "POST";
            // Sharing the client's cookie container keeps the request in the signed-in session.
            req.CookieContainer = s.Cookies;
            req.ContentType = "multipart/form-data; boundary=" + boundary;
            req.Timeout = 300000;
            byte[] data = body.ToArray();
            req.ContentLength = data.Length;
            using (Stream st = req.GetRequestStream()) st.Write(data, 0, data.Length);
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
            using (StreamReader r = new StreamReader(resp.GetResponseStream(), Encoding.UTF8))
                return r.ReadToEnd();
        }

        // A postback of the page's form without one of its fields, as a browser sends a box that was
        // unticked.
        static void PostWithout(SiteClient s, string target, string omit)
        {
            string form = Regex.Match(s.Html, "<form\\b[^>]*>(.*?)</form>", RegexOptions.Singleline).Groups[1].Value;
            // __EVENTTARGET names the control raising this postback. The page's own __EVENT fields
            // are skipped below so they are not sent twice.
            var body = new StringBuilder("__EVENTTARGET=" + Uri.EscapeDataString(target) + "&__EVENTARGUMENT=");
            foreach (Match m in Regex.Matches(form, "<input\\b[^>]*>"))
            {
                string name = Attr(m.Value, "name"), type = (Attr(m.Value, "type") ?? "text").ToLowerInvariant();
                // Besides the omitted field, the loop drops buttons, file inputs and unticked
                // boxes, leaving what a browser sends for a script postback.
                if (name == null || name == omit || name.StartsWith("__EVENT") || type == "submit" || type == "button" || type == "image" || type == "file"
                    || ((type == "checkbox" || type == "radio") && !m.Value.Contains("checked"))) continue;
                // A ticked box without a value attribute is sent as on, the browser default.
                body.Append("&" + Uri.EscapeDataString(name) + "=" + Uri.EscapeDataString(Attr(m.Value, "value") ?? "on"));
            }
            string action = WebUtility.HtmlDecode(Regex.Match(s.Html, "<form\\b[^>]*action=\"([^\"]*)\"").Groups[1].Value);
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(s.Url, action));
            req.Method = "POST";
            req.CookieContainer = s.Cookies;
            req.ContentType = "application/x-www-form-urlencoded";
            req.Timeout = 300000;
            byte[] data = Encoding.UTF8.GetBytes(body.ToString());
            req.ContentLength = data.Length;
            using (Stream st = req.GetRequestStream()) st.Write(data, 0, data.Length);
            // The response is discarded; the caller reloads the list to see the effect.
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse()) { }
        }

        static string Attr(string tag, string name)
        {
            // Returns the decoded value of a double-quoted attribute, or null when the tag has no
            // such attribute in that form.
            Match m = Regex.Match(tag, "\\b" + name + "=\"([^\"]*)\"");
            return m.Success ? WebUtility.HtmlDecode(m.Groups[1].Value) : null;
        }
    }
}
