using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Issue 13: the knowledge base (helpdesk/kbase_*, Kbase_list, viewkbase, searchresult, m/kb*, Helpdesk.BLL.KbaseHelper).
    /// </summary>
    public class KbaseTests
    {
        /// <summary>Adds an article as a power user in the category of the given name; returns its id.</summary>
        static int AddArticle(SiteClient s, string category, string title, string keyword, string contents)
        {
            s.Get("/helpdesk/kbase_add.aspx");
            Match cat = Regex.Match(s.Html, "<option value=\"(\\d+)\">[^<]*" + Regex.Escape(category) + "</option>");
            Assert.True(cat.Success, "category " + category + " offered");
            s.Submit(new Dictionary<string, string>
            {
                { "ddl_cat", cat.Groups[1].Value }, { "txt_title", title }, { "txt_keyword", keyword },
                { "txt_intro", "intro of " + title }, { "txt_contents", contents }
            }, "btn_save");
            Match id = Regex.Match(s.Url.ToString(), "viewkbase\\.aspx\\?id=(\\d+)$");
            Assert.True(id.Success, "the new article is shown: " + s.Url);
            return int.Parse(id.Groups[1].Value);
        }

        static string KcatId(SiteClient s, string category)
        {
            s.Get("/helpdesk/kbase_.aspx");
            Match m = Regex.Match(s.Html, "kbase_list\\.aspx\\?kcatid=(\\d+)\"[^>]*>" + Regex.Escape(category) + "<", RegexOptions.IgnoreCase);
            Assert.True(m.Success, "category " + category + " in the tree");
            return m.Groups[1].Value;
        }

        [Fact]
        public void A_power_user_adds_an_article_and_finds_it_by_list_search_and_mobile_page()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string word = "kb" + Guid.NewGuid().ToString("N").Substring(0, 10);
            string title = "VPN setup " + word;
            int id = AddArticle(s, "使用指南", title, "R&D vpn", "<p>Open the client and enter " + word + "</p>");
            Assert.Contains("<h2>" + title + "</h2>", s.Html);
            Assert.Contains("<p>Open the client and enter " + word + "</p>", s.Html);

            string kcatid = KcatId(s, "使用指南");
            s.Get("/helpdesk/Kbase_list.aspx?kcatid=" + kcatid);
            Assert.Contains("viewkbase.aspx?id=" + id + "\">" + title + "<", s.Html);

            s.Submit(new Dictionary<string, string> { { "txtkeyword", "R&D " + word } }, "Button1");
            Assert.Contains("searchresult.aspx", s.Url.ToString());
            Assert.Contains("viewkbase.aspx?id=" + id + "\"", s.Html);
            Assert.Contains("<span class='red'>" + word + "</span>", s.Html);
            s.Get("/helpdesk/searchlist.aspx");
            Assert.Contains(">" + word + "</a> (1)", s.Html);

            s.Get("/m/kb.aspx?id=" + kcatid);
            Assert.Contains("kb_detail.aspx?id=" + id + "\">" + title + "<", s.Html);
            s.Get("/m/kb_detail.aspx?id=" + id);
            Assert.Contains("Open the client and enter " + word, s.Html);
        }

        [Fact]
        public void An_article_without_a_title_is_refused()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("/helpdesk/kbase_add.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_title", "  " }, { "txt_contents", "no title" } }, "btn_save");
            Assert.Contains("请输入标题", Site.Alerts(s));
            Assert.Contains("kbase_add.aspx", s.Url.ToString());
        }

        [Fact]
        public void A_plain_user_sees_articles_of_open_categories_only_and_is_denied_the_others()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string word = Guid.NewGuid().ToString("N").Substring(0, 8);
            int open = AddArticle(admin, "使用指南", "Open " + word, "", "open text");
            int inner = AddArticle(admin, "内部知识", "Inner " + word, "", "inner text");

            string user;
            SiteClient s = Site.Register("kb", out user);
            s.Get("/helpdesk/Kbase_list.aspx");
            Assert.Contains("viewkbase.aspx?id=" + open + "\"", s.Html);
            Assert.DoesNotContain("viewkbase.aspx?id=" + inner + "\"", s.Html);

            s.Get("/helpdesk/viewkbase.aspx?id=" + inner);
            Assert.DoesNotContain("inner text", s.Html);
            Assert.Contains("deny.aspx", s.Url.ToString(), StringComparison.OrdinalIgnoreCase);

            s.Get("/helpdesk/kbase_add.aspx");
            Assert.Contains("deny.aspx", s.Url.ToString(), StringComparison.OrdinalIgnoreCase);
        }

        [Fact]
        public void A_power_user_moves_an_article_to_another_category_and_deletes_it_in_the_manager()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string word = "mgr" + Guid.NewGuid().ToString("N").Substring(0, 8);
            int id = AddArticle(s, "使用指南", "Printer driver " + word, "", "text");
            string inner = KcatId(s, "内部知识");

            s.Get("/helpdesk/kbasemgr.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_key", word } }, "btn_search");
            Match box = Regex.Match(s.Html, "name=\"([^\"]+\\$CheckBox1)\"");
            Assert.Single(Regex.Matches(s.Html, "CheckBox1\" type=\"checkbox\"|type=\"checkbox\" name=\"[^\"]+CheckBox1\""));
            Assert.Contains(">" + id + "</label>", s.Html);
            Assert.Contains("使用指南", Site.Text(s));

            s.Submit(new Dictionary<string, string> { { box.Groups[1].Value, "on" }, { "ddl_cat", inner } }, "btn_move");
            Assert.Contains("内部知识", Regex.Match(Site.Text(s), "Printer driver " + word + ".{0,20}").Value);

            s.Submit(new Dictionary<string, string> { { box.Groups[1].Value, "on" } }, "btn_batdel");
            Assert.DoesNotContain(word, s.Html.Replace("value=\"" + word + "\"", ""));
            s.Get("/helpdesk/Kbase_list.aspx");
            Assert.DoesNotContain("viewkbase.aspx?id=" + id + "\"", s.Html);
        }
    }
}
