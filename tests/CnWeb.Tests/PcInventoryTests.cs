using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Issue 14, PC inventory: resources and repairs kept with their forms and lists.
    /// </summary>
    public class PcInventoryTests
    {
        [Fact]
        public void A_resource_is_added_listed_given_a_new_status_and_a_repair_is_recorded()
        {
            string name = "Monitor " + Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("/helpdesk/pc_addeditasset.aspx");
            admin.Submit(new Dictionary<string, string> { { "txt_assetname", name }, { "txt_manufacturer", "Dell" }, { "txt_serialno", "SN-" + name },
                { "ddl_types", "显示器" }, { "ddl_usestatus", "在用" }, { "txt_buydate", "2024-02-01" }, { "txt_expiredate", "2027-02-01" } }, "btn_add");
            Assert.Contains("操作成功", Site.Alerts(admin));

            admin.Get("/helpdesk/Pc_listasset.aspx");
            Match row = Regex.Match(admin.Html, "name=\"(gv_list\\$[^\"]+\\$CheckBox1)\"[^>]*value=\"(\\d+)\"[^<]*(?:<[^<]*){1,4}" + Regex.Escape(name) + "|value=\"(\\d+)\"[^>]*name=\"(gv_list\\$[^\"]+\\$CheckBox1)\"[^<]*(?:<[^<]*){1,4}" + Regex.Escape(name));
            Assert.True(row.Success, "the resource is listed");
            string box = row.Groups[1].Success ? row.Groups[1].Value : row.Groups[4].Value;
            string id = row.Groups[2].Success ? row.Groups[2].Value : row.Groups[3].Value;
            admin.Submit(new Dictionary<string, string> { { box, id }, { "ddl_usestatus", "报废" } }, "btn_status");
            admin.Get("/helpdesk/Pc_listasset.aspx");
            Assert.Matches(Regex.Escape(name) + " 显示器 Dell SN-" + Regex.Escape(name) + " 报废", Site.Text(admin));
            admin.Get("/helpdesk/pc_addeditasset.aspx?id=" + id);
            Assert.Equal(name, admin.Field("txt_assetname"));

            admin.Get("/helpdesk/pc_addeditrepair.aspx");
            admin.Submit(new Dictionary<string, string> { { "ddl_assettype", "资材" }, { "txt_assetname", name }, { "txt_note", "cable replaced" } }, "Button1");
            admin.Get("/helpdesk/pc_hdrepairlist.aspx");
            Assert.Contains(name, admin.Html);
            Assert.Contains("cable replaced", admin.Html);
        }
    }
}
