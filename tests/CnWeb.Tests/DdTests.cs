/*
 * Tests of signing in through DingTalk: SignIn starts Outside, follows the site's redirect to the
 * OAuth page on port 5082, and lets Outside.Return send the browser back signed in as the given
 * user id. The tests then check the member's profile details, autologin with the remembered
 * cookie, the DingTalk department tree, and the message that Outside records when a supporter
 * replies to a ticket.
 */
using System;
using System.Linq;
using System.Net;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Signing in through DingTalk (dd/GetCode_dd, the DingTalk autologin pages) and its department tree;
    /// the DingTalk notice of a ticket reply.
    /// </summary>
    public class DdTests
    {
        /// <summary>Opens GetCode_dd as the browser does, signs in as <paramref name="userid"/> on the DingTalk stand-in and lands on the site.</summary>
        static void SignIn(SiteClient s, string userid)
        {
            // Outside must be listening before the redirect to it is followed.
            Outside.Start();
            // The site root is kept so that Return can send the browser back to the site.
            Uri site = new Uri(s.Url, "/");
            s.Get("/dd/GetCode_dd.aspx");
            Assert.Equal(5082, s.Url.Port);   // the stand-in's sign-in page, Login_API of app_data/dd_config.xml
            Assert.Equal("/oauth2/auth", s.Url.AbsolutePath);
            Outside.Return(s, site, userid);
        }

        [Fact]
        public void A_member_signs_in_through_DingTalk_and_lands_signed_in_with_the_members_details()
        {
            SiteClient s = Site.Open();
            SignIn(s, "wangwu");
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("您好, 王五", Site.Text(s));

            s.Get("/MyProfile.aspx");
            Assert.Equal("wangwu@localhost", s.Field("email"));
            // The department comes from DingTalk department 2, which dd_dept maps to IT.
            Assert.Equal("IT", s.Field("department"));   // DingTalk department 2 is IT in dd_dept
            Assert.Equal("13900000001", s.Field("tel"));
        }

        [Fact]
        public void Autologin_signs_the_remembered_member_in_and_sends_anyone_else_to_DingTalk()
        {
            SiteClient s = Site.Open();
            SignIn(s, "zhaoliu");
            Assert.Contains("您好, 赵六", Site.Text(s));

            SiteClient again = Site.Open();
            // Only the ddusername cookie is copied into a fresh client, so autologin signs in from
            // that cookie alone.
            foreach (Cookie c in s.Cookies.GetCookies(new Uri("http://127.0.0.1:" + Site.Port + "/")))
                if (c.Name == "ddusername") again.Cookies.Add(c);
            again.Get("/dd/autologin.aspx");
            Assert.EndsWith("/helpdesk/Default.aspx", again.Url.AbsolutePath);
            Assert.Contains("您好, 赵六", Site.Text(again));

            SiteClient stranger = Site.Open();
            // Without the cookie, autologin redirects to the OAuth page with a redirect_uri to
            // come back to.
            stranger.Get("/dd/autologin.aspx");
            Assert.Equal(5082, stranger.Url.Port);
            Assert.Contains("redirect_uri=", stranger.Url.Query);
        }

        [Fact]
        public void DingTalk_Dept_shows_the_DingTalk_departments_under_the_root()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("/admin/DingTalk_Dept.aspx");
            string text = Site.Text(s);
            Assert.Contains("Root", text);
            Assert.Matches("IT\\(\\d+\\)", text);
            Assert.Matches("财务部\\(\\d+\\)", text);
            Assert.Contains("Dingtalk_Dept_Users.aspx?root=公司/财务部", WebUtility.HtmlDecode(s.Html));
            Assert.Contains("href=\"Dingtalk_Dept_Users.aspx\"", s.Html);   // the root's link: the users of every department
            // The users page for all departments lists the admin with its display name and
            // department.
            s.Get("/admin/Dingtalk_Dept_Users.aspx");
            Assert.Contains("admin Administrator IT", Site.Text(s));
        }

        [Fact]
        public void A_supporters_reply_reaches_the_ticket_owner_on_DingTalk_when_notices_are_on()
        {
            SiteClient user = Outside.SwitchedOn();
            SignIn(user, "wangwu");
            int id = Outside.NewTicket(user, "VPN of wangwu " + Guid.NewGuid().ToString("N").Substring(0, 6));

            SiteClient admin = Outside.SwitchedOnAdmin();
            // Messages are read only from just before the reply onward, with a one-second margin,
            // so notices of earlier tests are ignored.
            DateTime before = DateTime.UtcNow.AddSeconds(-1);
            admin.Get("/Api/Ticket_Reply_Op.aspx?id=" + id + "&cnt=" + Uri.EscapeDataString("reconnect") + "&title=" + Uri.EscapeDataString("VPN"));

            // The notice is picked out by the ticket id marker in its text.
            string notice = Outside.Messages(Outside.DdMessages, before).FirstOrDefault(m => m.Contains("TicketID:" + id + "】"));
            Assert.NotNull(notice);
            Assert.Contains("\"userid_list\":\"wangwu\"", notice);
            Assert.Contains("ticket_view.aspx?id=" + id, notice);
        }
    }
}
