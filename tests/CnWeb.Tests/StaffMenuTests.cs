using System;
using System.Collections.Generic;
using System.Net;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// The supporters' menu spans 工作台 and 资产管理 lead to the screens they name, and on to the screens behind them.
    /// </summary>
    public class StaffMenuTests
    {
        /// <summary>Follows the last page's link with the given text, or whose id ends with it.</summary>
        static void Follow(SiteClient s, string link)
        {
            Match m = Regex.Match(s.Html, "href=\"([^\"]+)\"[^>]*>" + Regex.Escape(link) + "<|id=\"[^\"]*" + link + "\" href=\"([^\"]+)\"");
            Assert.True(m.Success, "a link " + link + " on " + s.Url);
            s.Get(WebUtility.HtmlDecode(m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Value));
        }

        [Fact]
        public void The_workbench_shows_the_counts_whose_links_list_the_tickets()
        {
            string user, title = "Dock of " + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient owner = Site.Register("wb", out user);
            owner.Get("/helpdesk/ticket_new.aspx");
            owner.Submit(new Dictionary<string, string> { { "txt_title", title }, { "txt_contents", "no signal" }, { "txt_contacttel", "555" } }, "Button1");

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/Default.aspx");
            Follow(admin, "工作台");
            Assert.Matches("全部问题 [1-9]", Site.Text(admin));
            Follow(admin, "hl_total");   // the count of all tickets: their list, which opens on the handled ones
            Assert.EndsWith("/helpdesk/Dashboard_.aspx", admin.Url.AbsolutePath);
            admin.Submit(new Dictionary<string, string> { { "ddl_processstatus", "" }, { "txt_key", title } }, "Button1");
            Assert.Contains(">" + title + "<", admin.Html);
        }

        [Fact]
        public void The_asset_menu_leads_to_the_pc_inventory_and_on_to_the_asset_pages_and_their_stock_movements()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/Default.aspx");
            Follow(admin, "资产管理");
            Assert.EndsWith("/helpdesk/PcMgr.aspx", admin.Url.AbsolutePath);
            Follow(admin, "登录扫描");
            Assert.Contains("IT-PC-001", admin.Html);   // the seed's scanned PC

            admin.Get("/helpdesk/PcMgr.aspx");
            Follow(admin, "资产概况");
            Assert.Contains("保修到期", Site.Text(admin));
            Follow(admin, "出入库");   // the asset menu's item of the stock movements
            Assert.Contains("<h2>出入库明细</h2>", admin.Html);
        }
    }
}
