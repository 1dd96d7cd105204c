using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Directory sync from the directory (slapd stand-in, app_data/ad.xml) into ad_ou, ad_users, ad_pcs and
    /// users_dept, the directory pages, and signing in with the directory password when isusead is on.
    /// </summary>
    public class AdTests
    {
        [Fact]
        public void Directory_sync_fills_the_OU_tree_with_the_directory_users_and_computers()
        {
            Outside.Start();
            SiteClient s = Site.Open();
            s.Get("/admin/Ad_OU_Tongbu.aspx?from=exe&t=ou");
            Assert.StartsWith("更新OU完成", s.Html);
            s.Get("/admin/Ad_OU_Tongbu.aspx?from=exe&t=user");
            Assert.StartsWith("更新User完成", s.Html);
            s.Get("/admin/Ad_OU_Tongbu.aspx?from=exe&t=pc");
            Assert.StartsWith("更新PC完成", s.Html);

            s.Get("/admin/Ad_OU.aspx");   // users counted by OU, the upper OU with those below it
            string users = Site.Text(s);
            Assert.Contains("Users(4)", users);
            Assert.Contains("IT(2)", users);
            Assert.Contains("Sales(2)", users);
            s.Get("/admin/" + Regex.Match(s.Html, "href=\"([^\"]+)\"[^>]*>Users\\(4\\)<").Groups[1].Value);   // the OU's link lists them
            Assert.Contains("jdoe John Doe", Site.Text(s));   // OU Users/IT
            Assert.Contains("msmith Mary Smith", Site.Text(s));   // OU Users/Sales

            s.Get("/admin/_default.aspx");
            Site.Follow(s, "域计算机");   // Ad_O2U: computers counted by OU
            Assert.Contains("Computers(3)", Site.Text(s));

            Site.Follow(s, "Computers(3)");   // Ad_OU_PC.aspx?root=Computers
            string pcs = Site.Text(s);
            Assert.Contains("PC-001 Windows 10 Pro", pcs);
            Assert.Contains("SRV-01 Windows Server 2019", pcs);
            Assert.Contains("2024", pcs);   // whenCreated, a directory time, stored as a date
        }

        [Fact]
        public void The_full_sync_rebuilds_the_department_list_from_the_users_departments()
        {
            Outside.Start();
            string user;
            string dept = "Dept" + Guid.NewGuid().ToString("N").Substring(0, 6);
            SiteClient s = Site.Open();
            s.Get("/register.aspx");
            user = "ad" + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Submit(new Dictionary<string, string>
            {
                { "username", user }, { "password", "pw-" + user }, { "confirmpassword", "pw-" + user },
                { "email", user + "@example.com" }, { "txt_department", dept }, { "txt_displayname", "Name " + user }
            }, "submit");
            s.Get("/helpdesk/ticket_new.aspx");
            string menuItem = "menuItem id=dept\\d+>" + dept + "<";   // the page's department menu, from users_dept
            Assert.DoesNotMatch(menuItem, s.Html);

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/admin/_default.aspx");
            Site.Follow(admin, "域同步");   // UserTb_Ad.aspx?from=exe
            Assert.Contains("操作成功", admin.Html);

            s.Get("/helpdesk/ticket_new.aspx");
            Assert.Matches(menuItem, s.Html);
        }

        [Fact]
        public void The_directory_computer_search_lists_the_directorys_computers()
        {
            Outside.Start();
            SiteClient s = Site.Open();
            s.Get("/ActiveDirectorySearch.aspx");
            Assert.Contains("cn=PC-002,ou=Computers,dc=helpdesk,dc=local", s.Html);
            Assert.DoesNotContain("uid=jdoe", s.Html);
        }

        [Fact]
        public void With_isusead_on_a_directory_user_signs_in_with_the_directory_password_and_a_wrong_one_is_refused()
        {
            SiteClient s = Outside.SwitchedOn();
            s.Get("/login.aspx");
            Assert.Contains("总部", s.Html);   // the directory's area from app_data/ad.xml
            s.Submit(new Dictionary<string, string> { { "txt_username", "msmith" }, { "txt_pwd", "wrong" } }, "Button1");
            Assert.Contains("登录失败", Site.Alerts(s));
            s.Get("/helpdesk/Default.aspx");
            Assert.Contains("您还未登录", Site.Text(s));

            s.Get("/login.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_username", "msmith" }, { "txt_pwd", "Dir3ctory" } }, "Button1");
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("您好, msmith", Site.Text(s));
            s.Get("/helpdesk/Default.aspx");   // a later request of the session keeps the same user
            Assert.Contains("您好, msmith", Site.Text(s));
        }
    }
}
