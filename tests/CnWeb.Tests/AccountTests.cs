/*
 * Exercises the helpdesk's account pages through SiteClient sessions built by the Site helpers:
 * signing in and out, registration, menus by role, profile edits and the mailed password reset.
 * The tests rely on Site.Register returning a session already signed in, with the display name
 * "Name " plus the user name and the password "pw-" plus the user name. Each test registers its
 * own users, or signs in the seeded admin, and opens fresh sessions. The checks match the page
 * text and the alert texts the site returns.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Sign in, sign out, register, access denied, my profile, forgotten password, start page, menus by role.
    /// </summary>
    public class AccountTests
    {
        [Fact]
        public void Login_with_user_name_and_password_opens_the_start_page_with_news_and_search_keys()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            string text = Site.Text(s);
            Assert.Contains("您好, Administrator", text);
            Assert.Contains("欢迎使用 Helpdesk", text);   // the seeded news item
            Assert.Contains("热门搜索", text);
        }

        [Fact]
        public void Wrong_password_is_refused_and_leaves_the_user_signed_out()
        {
            SiteClient s = Site.LogIn("admin", "not-the-password");
            Assert.EndsWith("/login.aspx", s.Url.AbsolutePath);
            Assert.Contains("用户名或者密码错误", Site.Alerts(s));
            // A later request in the same session still shows the anonymous greeting, so the
            // refused sign-in set no user.
            s.Get("/helpdesk/Default.aspx");
            Assert.Contains("您还未登录", Site.Text(s));
        }

        [Fact]
        public void Logout_ends_the_session_and_protected_pages_ask_for_login_again()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("/logout.aspx");
            Assert.Contains("您还未登录", Site.Text(s));
            // MyProfile needs a signed-in user, so after logout the request is redirected to the
            // login page.
            s.Get("/MyProfile.aspx");
            Assert.EndsWith("/login.aspx", s.Url.AbsolutePath);
        }

        [Fact]
        public void Register_signs_the_new_user_in_and_a_taken_name_is_refused()
        {
            string user;
            SiteClient s = Site.Register("reg", out user);
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("您好, Name " + user, Site.Text(s));

            // A separate anonymous session posts the same name, so the taken-name check does not
            // depend on the first session.
            SiteClient again = Site.Open();
            again.Get("/register.aspx");
            again.Submit(new Dictionary<string, string> { { "username", user }, { "password", "x" }, { "confirmpassword", "x" }, { "email", "other@example.com" } }, "submit");
            Assert.Contains("用户名存在", Site.Alerts(again));

            // Register's password is "pw-" plus the name, so this sign-in proves the account was
            // stored with it.
            SiteClient login = Site.LogIn(user, "pw-" + user);
            Assert.EndsWith("/helpdesk/Default.aspx", login.Url.AbsolutePath);
        }

        [Fact]
        public void Menus_follow_the_roles_of_the_user()
        {
            string text = Site.Text(Site.LogIn("admin", "admin"));
            Assert.Contains("系统管理", text);
            Assert.Contains("工作台", text);

            string user;
            string plain = Site.Text(Site.Register("menu", out user));
            Assert.Contains("我的问题", plain);
            Assert.DoesNotContain("系统管理", plain);
            Assert.DoesNotContain("工作台", plain);
            Assert.DoesNotContain("资产管理", plain);

            // An anonymous session sees the register link in place of the user's menu.
            SiteClient anon = Site.Open();
            anon.Get("/helpdesk/Default.aspx");
            Assert.Contains("注册", Site.Text(anon));
            Assert.DoesNotContain("我的问题", Site.Text(anon));
        }

        [Fact]
        public void My_profile_saves_the_changes_and_shows_them_again()
        {
            string user;
            SiteClient s = Site.Register("prof", out user);
            s.Get("/MyProfile.aspx");
            Assert.Equal("Name " + user, s.Field("txt_displayname"));
            // No password field is posted; the sign-in at the end of the test checks the effect of
            // that.
            s.Submit(new Dictionary<string, string> { { "txt_displayname", "Changed " + user }, { "tel", "555-0101" }, { "office", "B2" } }, "submit");
            Assert.Contains("更新成功", Site.Alerts(s));

            s.Get("/MyProfile.aspx");
            Assert.Equal("Changed " + user, s.Field("txt_displayname"));
            Assert.Equal("555-0101", s.Field("tel"));
            Assert.Equal("B2", s.Field("office"));
            // an empty password field keeps the password
            Assert.EndsWith("/helpdesk/Default.aspx", Site.LogIn(user, "pw-" + user).Url.AbsolutePath);
        }

        [Fact]
        public void Forgotten_password_mails_a_link_that_sets_a_new_password_once()
        {
            string user;
            // A unique address, so the mail lookup and the unknown-address case below cannot meet
            // another test's account.
            string email = "fp" + Guid.NewGuid().ToString("N").Substring(0, 8) + "@example.com";
            Site.Register("fp", out user, email);

            SiteClient s = Site.Open();
            s.Get("/getpassword.aspx");
            // Prefixing the registered address gives one that no account has, so the site answers
            // with its not-found alert.
            s.Submit(new Dictionary<string, string> { { "myemail", "nobody-" + email } }, "btn_getpassword");
            Assert.Contains("该邮件对应的账户不存在或者系统发生错误", Site.Alerts(s));

            s.Get("/getpassword.aspx");
            s.Submit(new Dictionary<string, string> { { "myemail", email } }, "btn_getpassword");
            Assert.Contains("系统已经把账户发送到您的邮件里，由于网络延时，可能需要几分钟", Site.Alerts(s));

            string body = Site.MailTo(email);
            // The first href in the mail, taken up to the next whitespace, is the reset link
            // carrying the uid and the code.
            string link = Regex.Match(body, "href=(\\S+)").Groups[1].Value;
            Assert.Contains("chagepwd.aspx?uid=", link);
            Assert.Contains(user, body);

            SiteClient wrong = Site.Open();
            // Swaps the mailed code for 1, and the site refuses the change with its expired-code
            // alert.
            wrong.Get(Regex.Replace(link, "code=\\d+", "code=1"));
            wrong.Submit(new Dictionary<string, string> { { "pwd", "hacked" } }, "btn_submit");
            Assert.Contains("修改失败，验证码已经过期", Site.Alerts(wrong));

            SiteClient c = Site.Open();
            c.Get(link);
            c.Submit(new Dictionary<string, string> { { "pwd", "new-" + user } }, "btn_submit");
            Assert.Contains("修改成功", Site.Alerts(c));
            // The correct link used a second time is refused, so a code sets a password only once.
            c.Get(link);
            c.Submit(new Dictionary<string, string> { { "pwd", "again" } }, "btn_submit");
            Assert.Contains("修改失败，验证码已经过期", Site.Alerts(c));

            // After the reset, the new password signs in and the registered one goes back to the
            // login page.
            Assert.EndsWith("/helpdesk/Default.aspx", Site.LogIn(user, "new-" + user).Url.AbsolutePath);
            Assert.EndsWith("/login.aspx", Site.LogIn(user, "pw-" + user).Url.AbsolutePath);
        }
    }
}
