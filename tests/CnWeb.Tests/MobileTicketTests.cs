/*
 * Exercises the mobile pages as a plain user and as the administrator: filing a ticket, handling
 * it, and the deny redirects for users who may not. The second test carries one ticket id, read
 * from the redirect's query, through reply, property change and close, checking each step from
 * both sides and that submitted markup comes back HTML-encoded. The last test posts a base64 data
 * URL to the mobile save endpoint from a fresh WebClient with no sign-in and checks the bytes land
 * under the site's uploads folder for the current month.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Mobile pages: filing a ticket on the phone, a supporter handling it there, image uploads.
    /// </summary>
    public class MobileTicketTests
    {
        [Fact]
        public void A_ticket_filed_on_the_mobile_page_needs_a_title_and_then_opens_with_the_users_contact()
        {
            string user;
            SiteClient s = Site.Register("mob", out user);
            s.Get("/m/Ticket_New.aspx");
            // The prefilled contact name is Name followed by the registered user name.
            Assert.Equal("Name " + user, s.Field("txt_contactname"));

            // An empty title keeps the browser on Ticket_New with the 请填写标题 message.
            s.Submit(new Dictionary<string, string> { { "txt_title", "" }, { "txt_contents", "no title" } }, "btn_submit");
            Assert.EndsWith("/m/Ticket_New.aspx", s.Url.AbsolutePath);
            Assert.Contains("请填写标题", s.Html);

            // A complete form redirects to Ticket_View, and the ticket also shows in the desktop
            // list of the user's tickets.
            s.Submit(new Dictionary<string, string> { { "txt_title", "Phone of " + user }, { "txt_contents", "no signal" } }, "btn_submit");
            Assert.EndsWith("/m/Ticket_View.aspx", s.Url.AbsolutePath);
            string text = Site.Text(s);
            Assert.Contains("Phone of " + user, text);
            Assert.Contains("no signal", text);
            Assert.Contains("Name " + user, text);

            s.Get("/helpdesk/Ticket_my.aspx");
            Assert.Contains("Phone of " + user, s.Html);
        }

        [Fact]
        public void A_supporter_handles_a_ticket_on_the_phone_and_a_plain_user_may_not_open_the_supporters_list_nor_close_it()
        {
            string user;
            SiteClient owner = Site.Register("mph", out user);
            owner.Get("/m/Ticket_New.aspx");
            owner.Submit(new Dictionary<string, string> { { "txt_title", "Laptop of " + user }, { "txt_contents", "slow <fan>" } }, "btn_submit");
            // The ticket id is taken from id= in the query of the view page the submit redirected
            // to.
            string id = Regex.Match(owner.Url.Query, "id=(\\d+)").Groups[1].Value;
            // The angle brackets in the body come back encoded, so the page shows them as text.
            Assert.Contains("slow &lt;fan&gt;", owner.Html);

            // The dashboard is the supporters' ticket list; the owner is sent to deny, while the
            // administrator sees the ticket.
            owner.Get("/m/Dashboard.aspx");
            Assert.EndsWith("/deny.aspx", owner.Url.AbsolutePath);

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/m/Dashboard.aspx");
            Assert.Contains("Laptop of " + user, admin.Html);

            // QuickReply is opened with id, uid, title and contactemail in the query, then its
            // reply form is posted.
            admin.Get("/m/QuickReply.aspx?id=" + id + "&uid=0&title=x&contactemail=" + user + "%40example.com");
            admin.Submit(new Dictionary<string, string> { { "txt_reply", "cleaned the disk <C:>" } }, "btn_reply");
            admin.Get("/m/ChangeProp.aspx?id=" + id);
            // ChangeProp's save button is also named btn_reply; two hours, 现场 and pending set here
            // later show on the view page as 2小时, 现场 and pending.
            admin.Submit(new Dictionary<string, string> { { "txt_hour", "2" }, { "ddl_method", "现场" }, { "ddl_status", "pending" } }, "btn_reply");

            owner.Get("/m/SolveAndClose.aspx?id=" + id);
            Assert.EndsWith("/deny.aspx", owner.Url.AbsolutePath);
            owner.Get("/m/ChangeProp.aspx?id=" + id);
            Assert.EndsWith("/deny.aspx", owner.Url.AbsolutePath);
            owner.Get("/m/ChangeCat.aspx?id=" + id);
            Assert.EndsWith("/deny.aspx", owner.Url.AbsolutePath);

            // the replies are the owner's and the supporters' to read and add to, no other user's
            Assert.Contains("cleaned the disk &lt;C:&gt;", owner.Get("/m/Reply.aspx?id=" + id));
            // The owner may open QuickReply and stays on it, while a stranger is denied both reply
            // pages and sees none of the reply text.
            owner.Get("/m/QuickReply.aspx?id=" + id + "&uid=0&title=x&contactemail=x");
            Assert.EndsWith("/m/QuickReply.aspx", owner.Url.AbsolutePath);
            string other;
            SiteClient stranger = Site.Register("mpo", out other);
            stranger.Get("/m/Reply.aspx?id=" + id);
            Assert.EndsWith("/deny.aspx", stranger.Url.AbsolutePath);
            Assert.DoesNotContain("cleaned the disk", stranger.Html);
            stranger.Get("/m/QuickReply.aspx?id=" + id + "&uid=0&title=x&contactemail=x");
            Assert.EndsWith("/deny.aspx", stranger.Url.AbsolutePath);

            admin.Get("/m/Ticket_View.aspx?id=" + id);
            string text = Site.Text(admin);
            Assert.Contains("cleaned the disk &lt;C:&gt;", admin.Html);
            Assert.Contains("cleaned the disk &lt;C:&gt;", admin.Get("/m/Reply.aspx?id=" + id));
            Assert.Contains("现场", text);
            Assert.Contains("2小时", text);
            Assert.Contains("pending", text);

            // the list's 处理中 filter finds the ticket now pending
            admin.Get("/m/Dashboard.aspx");
            // rbl_types selects the pending filter and txt_key narrows the list to this user's
            // tickets, so the ticket must appear.
            admin.Submit(new Dictionary<string, string> { { "rbl_types", "pending" }, { "txt_key", user } }, "Button3");
            Assert.Contains("Laptop of " + user, admin.Html);

            // Opening SolveAndClose as the administrator is all it takes; the owner's view then
            // shows solved and 关闭: 是.
            admin.Get("/m/SolveAndClose.aspx?id=" + id);
            owner.Get("/m/Ticket_View.aspx?id=" + id);
            Assert.Contains("solved", Site.Text(owner));
            Assert.Contains("关闭: 是", Site.Text(owner));
        }

        [Fact]
        public void A_photo_sent_from_the_phone_lands_in_uploads()
        {
            // The file written must match this array byte for byte.
            byte[] jpeg = { 0xFF, 0xD8, 0xFF, 0xE0, 1, 2, 3, 4, 5, 0xFF, 0xD9 };
            string answer;
            using (WebClient wc = new WebClient())
            {
                wc.Encoding = Encoding.UTF8;
                wc.Headers[HttpRequestHeader.ContentType] = "application/x-www-form-urlencoded";
                // The body is form encoded with one field, base64, holding a data URL;
                // EscapeDataString keeps the + and / of base64 from being read as form syntax.
                answer = wc.UploadString("http://127.0.0.1:" + Site.Port + "/m/ajax/save.aspx", "base64=" + Uri.EscapeDataString("data:image/jpeg;base64," + Convert.ToBase64String(jpeg)));
            }
            // The answer carries the saved path in a single-quoted src attribute.
            string url = Regex.Match(answer, "src='([^']+)'").Groups[1].Value;
            Assert.StartsWith("/uploads/" + DateTime.Now.ToString("yyyy-MM") + "/", url);
            // The URL path is mapped onto the site folder in the repository, swapping / for the
            // platform separator; the file is deleted after the check.
            string file = Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "Helpdesk", url.TrimStart('/').Replace('/', Path.DirectorySeparatorChar));
            Assert.Equal(jpeg, File.ReadAllBytes(file));
            File.Delete(file);
        }
    }
}
