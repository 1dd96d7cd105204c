/*
 * Drives the knowledge base pages as signed-in users, finding seeded articles and categories by
 * matching links in the returned HTML rather than by fixed ids. Kbase opens the knowledge base
 * from the start page's menu, and ArticleId and KcatId build on it, so each helper leaves the
 * client on the page its last step loaded. The tests cover viewing, category lists, keyword search
 * and its statistics, the mobile pages, role-based visibility, moving and batch deleting in the
 * manager, and renaming a category with new roles. The category test restores the seeded name and
 * roles at its end.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// The knowledge base (helpdesk/kbase_*, Kbase_list, viewkbase, searchresult, m/kb*, Helpdesk.BLL.KbaseHelper).
    /// </summary>
    public class KbaseTests
    {
        /// <summary>The knowledge base's page (kbase_), as the menu's 知识库 links it.</summary>
        static void Kbase(SiteClient s)
        {
            // Follow looks for the link on the page just loaded, so the start page must be fetched
            // first for the menu link to be found.
            s.Get("/helpdesk/Default.aspx");
            Site.Follow(s, "知识库");
        }

        /// <summary>The id of a seeded article, as the knowledge base list in the frame of its page links it.</summary>
        static string ArticleId(SiteClient s, string title)
        {
            Kbase(s);
            // No link text is given here; the match below expects the article list, which the
            // summary places in the frame of the kbase page.
            Site.Follow(s, null);
            // The title is escaped so any regex characters in it match literally, and the trailing
            // < stops a longer title that starts the same way from matching.
            Match m = Regex.Match(s.Html, "viewkbase\\.aspx\\?id=(\\d+)\">" + Regex.Escape(title) + "<");
            Assert.True(m.Success, title + " listed");
            // Group 1 is the digits of the id query value, returned as a string for building
            // further URLs.
            return m.Groups[1].Value;
        }

        /// <summary>
        /// Returns the id of a category as the tree links it to kbase_list; case is ignored, so
        /// Kbase_list and kbase_list both match, and [^&gt;]* allows other attributes between the
        /// href and the link text.
        /// </summary>
        static string KcatId(SiteClient s, string category)
        {
            Kbase(s);
            Match m = Regex.Match(s.Html, "kbase_list\\.aspx\\?kcatid=(\\d+)\"[^>]*>" + Regex.Escape(category) + "<", RegexOptions.IgnoreCase);
            Assert.True(m.Success, "category " + category + " in the tree");
            return m.Groups[1].Value;
        }

        /// <summary>
        /// One seeded article is checked through four routes, all keyed by the id read from the
        /// list: its page, its category's list, a keyword search and the mobile pages.
        /// </summary>
        [Fact]
        public void A_user_finds_a_seeded_article_by_list_search_and_mobile_page()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string title = "VPN 连接指南", text = "输入服务器 vpn.example.com 与域账号";
            string id = ArticleId(s, title);
            s.Get("/helpdesk/viewkbase.aspx?id=" + id);
            Assert.Contains("<h2>" + title + "</h2>", s.Html);
            Assert.Contains(text, s.Html);

            string kcatid = KcatId(s, "使用指南");
            s.Get("/helpdesk/Kbase_list.aspx?kcatid=" + kcatid);
            Assert.Contains("viewkbase.aspx?id=" + id + "\">" + title + "<", s.Html);

            s.Submit(new Dictionary<string, string> { { "txtkeyword", "VPN 远程" } }, "Button1");   // words of its title, keywords, intro
            // The search lands on searchresult, where the matched word VPN is wrapped in a red
            // span.
            Assert.Contains("searchresult.aspx", s.Url.ToString());
            Assert.Contains("viewkbase.aspx?id=" + id + "\"", s.Html);
            Assert.Contains("<span class='red'>VPN</span>", s.Html);
            Kbase(s);
            Site.Follow(s, "搜索统计");
            // The statistics page lists each searched word with a count in parentheses; any count
            // passes, only the entry for 远程 must exist.
            Assert.Matches(">远程</a> \\(\\d+\\)", s.Html);

            // The mobile kb page takes the category id in its id parameter, while kb_detail takes
            // the article id.
            s.Get("/m/kb.aspx?id=" + kcatid);
            Assert.Contains("kb_detail.aspx?id=" + id + "\">" + title + "<", s.Html);
            s.Get("/m/kb_detail.aspx?id=" + id);
            Assert.Contains(text, s.Html);
        }

        /// <summary>
        /// A freshly registered user lacks the supporter role: the list shows only the open
        /// category's article, and the other article's page redirects to deny without its text.
        /// </summary>
        [Fact]
        public void A_plain_user_sees_articles_of_open_categories_only_and_is_denied_the_others()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string open = ArticleId(admin, "VPN 连接指南"), inner = ArticleId(admin, "服务器重启步骤");

            string user;
            SiteClient s = Site.Register("kb", out user);
            s.Get("/helpdesk/Kbase_list.aspx");
            Assert.Contains("viewkbase.aspx?id=" + open + "\"", s.Html);
            Assert.DoesNotContain("viewkbase.aspx?id=" + inner + "\"", s.Html);

            s.Get("/helpdesk/viewkbase.aspx?id=" + inner);
            Assert.DoesNotContain("依次重启应用服务器", s.Html);
            Assert.Contains("deny.aspx", s.Url.ToString(), StringComparison.OrdinalIgnoreCase);
        }

        [Fact]
        public void A_power_user_moves_a_seeded_article_to_another_category_and_deletes_it_in_the_manager()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string word = "旧打印机驱动";
            string id = ArticleId(s, word);
            string inner = KcatId(s, "内部知识");

            Site.Follow(s, "知识管理");   // the support panel of the page KcatId opened
            s.Submit(new Dictionary<string, string> { { "txt_key", word } }, "btn_search");
            // Captures the checkbox's full posted name ending in $CheckBox1; Assert.Single below
            // makes sure the search left exactly one box, so it belongs to this article.
            Match box = Regex.Match(s.Html, "name=\"([^\"]+\\$CheckBox1)\"");
            Assert.Single(Regex.Matches(s.Html, "CheckBox1\" type=\"checkbox\"|type=\"checkbox\" name=\"[^\"]+CheckBox1\""));
            // The row's label shows the article id, tying that single box to the id found from the
            // list.
            Assert.Contains(">" + id + "</label>", s.Html);
            Assert.Contains("使用指南", Site.Text(s));

            // The ticked box plus the target category id moves the article; the check then reads
            // the 20 characters after the word in the page text for the new category name.
            s.Submit(new Dictionary<string, string> { { box.Groups[1].Value, "on" }, { "ddl_cat", inner } }, "btn_move");
            Assert.Contains("内部知识", Regex.Match(Site.Text(s), word + ".{0,20}").Value);

            s.Submit(new Dictionary<string, string> { { box.Groups[1].Value, "on" } }, "btn_batdel");
            // The search box still holds the word as its value attribute, so that attribute is
            // removed from the HTML before checking the word is gone.
            Assert.DoesNotContain(word, s.Html.Replace("value=\"" + word + "\"", ""));
            s.Get("/helpdesk/Kbase_list.aspx");
            Assert.DoesNotContain("viewkbase.aspx?id=" + id + "\"", s.Html);
        }
    

        /// <summary>Opens a category from the tree of 维护 → 知识分类 and saves its name and roles (Kbase_category).</summary>
        static void EditCategory(SiteClient s, string node, string name, string roles)
        {
            Kbase(s);
            Site.Follow(s, "知识分类");
            Site.Follow(s, node);
            // The roles text goes in the note field; an empty name is refused with the 请输入名称
            // alert.
            s.Submit(new Dictionary<string, string> { { "catname", name }, { "note", roles } }, "btn_save");
        }

        [Fact]
        public void A_power_user_edits_a_category_from_the_tree_and_a_plain_users_list_follows_its_roles()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string open = ArticleId(admin, "VPN 连接指南");
            string user;
            SiteClient s = Site.Register("kbc", out user);

            // The tree shows each category as its name followed by its roles in 【】, so after a
            // rename the next Follow must use the new text.
            EditCategory(admin, "使用指南 【all roles;】", "", "supporter;");
            Assert.Contains("请输入名称", Site.Alerts(admin));
            EditCategory(admin, "使用指南 【all roles;】", "内部指南", "supporter;");
            Assert.Contains("操作成功", Site.Alerts(admin));
            admin.Get("/helpdesk/kbase_catlist.aspx");
            Assert.Contains("内部指南 【supporter;】", admin.Html);
            s.Get("/helpdesk/Kbase_list.aspx");
            Assert.DoesNotContain("viewkbase.aspx?id=" + open + "\"", s.Html);

            // Puts back the seeded name and roles, after which the plain user's list shows the
            // open article again.
            EditCategory(admin, "内部指南 【supporter;】", "使用指南", "all roles;");
            s.Get("/helpdesk/Kbase_list.aspx");
            Assert.Contains("viewkbase.aspx?id=" + open + "\"", s.Html);
        }
    }
}
