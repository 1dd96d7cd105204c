/*
 * Uses the administrator's forms to add a resource, find it in the list, change its status and
 * record a repair for it, and to import a seeded hardware scan and edit its hardware. Rows are
 * located by regex over the list HTML, and ids come either from checkbox values or from the
 * database through HttpExtras.Sql. The scan test first has a plain user call the import and delete
 * endpoints and checks, in the database and the scan list, that nothing changed.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// PC inventory: resources and repairs kept with their forms and lists.
    /// </summary>
    public class PcInventoryTests
    {
        [Fact]
        public void A_resource_is_added_listed_given_a_new_status_and_a_repair_is_recorded()
        {
            // A random suffix keeps the name unique, so the list match finds only this resource.
            string name = "Monitor " + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/pc_addeditasset.aspx");
            admin.Submit(new Dictionary<string, string> { { "txt_assetname", name }, { "txt_manufacturer", "Dell" }, { "txt_serialno", "SN-" + name },
                { "ddl_types", "显示器" }, { "ddl_usestatus", "在用" }, { "txt_buydate", "2024-02-01" }, { "txt_expiredate", "2027-02-01" } }, "btn_add");
            Assert.Contains("操作成功", Site.Alerts(admin));

            admin.Get("/helpdesk/Pc_listasset.aspx");
            // The checkbox's name and value attributes may come in either order, so the pattern
            // has two branches, each allowing one to four tags between the box and the name; the
            // first branch fills groups 1 and 2, the second groups 3 and 4.
            Match row = Regex.Match(admin.Html, "name=\"(gv_list\\$[^\"]+\\$CheckBox1)\"[^>]*value=\"(\\d+)\"[^<]*(?:<[^<]*){1,4}" + Regex.Escape(name) + "|value=\"(\\d+)\"[^>]*name=\"(gv_list\\$[^\"]+\\$CheckBox1)\"[^<]*(?:<[^<]*){1,4}" + Regex.Escape(name));
            Assert.True(row.Success, "the resource is listed");
            // Takes the box name and id from whichever branch matched.
            string box = row.Groups[1].Success ? row.Groups[1].Value : row.Groups[4].Value;
            string id = row.Groups[2].Success ? row.Groups[2].Value : row.Groups[3].Value;
            // Posting the box with its id as value and a new use status changes that resource's
            // status.
            admin.Submit(new Dictionary<string, string> { { box, id }, { "ddl_usestatus", "报废" } }, "btn_status");
            admin.Get("/helpdesk/Pc_listasset.aspx");
            // Expects the row's cells in the page text as name, type, maker, serial and status
            // separated by single spaces.
            Assert.Matches(Regex.Escape(name) + " 显示器 Dell SN-" + Regex.Escape(name) + " 报废", Site.Text(admin));
            admin.Get("/helpdesk/pc_addeditasset.aspx?id=" + id);
            Assert.Equal(name, admin.Field("txt_assetname"));
            admin.Submit(null, "Button2");   // 返回
            Assert.EndsWith("/helpdesk/Pc_listasset.aspx", admin.Url.AbsolutePath);

            admin.Get("/helpdesk/pc_addeditrepair.aspx");
            // The repair names the resource by its type and typed name, not by id.
            admin.Submit(new Dictionary<string, string> { { "ddl_assettype", "资材" }, { "txt_assetname", name }, { "txt_note", "cable replaced" } }, "Button1");
            admin.Get("/helpdesk/pc_hdrepairlist.aspx");
            Assert.Contains(name, admin.Html);
            Assert.Contains("cable replaced", admin.Html);
        }

        [Fact]
        public void A_scanned_pc_is_imported_into_the_pc_list_and_its_hardware_entered_on_its_detail_page()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/pc_login_scan_hardware.aspx");
            // The scan row pairs an ids checkbox with the pc name in the next cell; group 1 is the
            // scan's id.
            Match row = Regex.Match(admin.Html, "name=\"ids\" value=\"(\\d+)\" /></td><td>IT-PC-001<");
            Assert.True(row.Success, "the seeded scan of IT-PC-001 is listed with a box to tick");
            // its import and its delete, asked by a plain user, change nothing
            string user;
            SiteClient plain = Site.Register("sc", out user);
            plain.Get("/helpdesk/ajax_pc/AssetPcAjax_4.aspx?ids=" + row.Groups[1].Value);
            Assert.DoesNotContain("导入完成", plain.Html);
            plain.Get("/helpdesk/ajax_pc/AssetPcAjax.aspx?ids=" + row.Groups[1].Value);
            // An empty result means no helpdesk_pc row named IT-PC-001 exists yet.
            Assert.Equal("", HttpExtras.Sql("select id from helpdesk_pc where pcname='IT-PC-001'"));
            admin.Get("/helpdesk/pc_login_scan_hardware.aspx");
            Assert.Contains(row.Value, admin.Html);
            // what the import button sends: the ticked boxes, to its formaction
            admin.Get("/helpdesk/" + Regex.Match(admin.Html, "formaction=\"([^\"]+)\"").Groups[1].Value + "?ids=" + row.Groups[1].Value);
            Assert.Contains("导入完成", admin.Html);

            // The imported pc's id is read from the database by its name.
            string id = HttpExtras.Sql("select id from helpdesk_pc where pcname='IT-PC-001'");
            admin.Get("/helpdesk/PC_detail.aspx?id=" + id);
            Assert.Equal(200, admin.Status);
            Assert.Equal("IT-PC-001", admin.Field("txt_pcname"));
            admin.Get("/helpdesk/pc_detailsub.aspx?types=hardware&id=" + id);
            // The CPU input's generated name is read from the cell after the CPU label and posted
            // with the new value.
            admin.Submit(new Dictionary<string, string> { { Regex.Match(admin.Html, "CPU</td><td[^>]*><input type=\"text\" name=\"([^\"]+)\"").Groups[1].Value, "i5-8500, 6 cores" } }, "Button1");
            Assert.Contains("操作成功", Site.Alerts(admin));
            admin.Get("/helpdesk/PC_detail.aspx?id=" + id);
            // On the detail page the saved value appears as the value attribute of the CPU input.
            Assert.Matches("CPU</td><td[^>]*><input type=\"text\" value=\"i5-8500, 6 cores\"", admin.Html);
            admin.Get("/helpdesk/pc_detailsub.aspx?types=software&id=" + id);
            Assert.Contains("办公软件", admin.Html);
        }
    }
}
