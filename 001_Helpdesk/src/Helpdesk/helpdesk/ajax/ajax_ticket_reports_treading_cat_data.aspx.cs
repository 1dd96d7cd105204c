/*
 * Returns per-day ticket counts for the selected second-level categories between dt1 and dt2, as
 * JSON rows with name (day), value (count) and group (category name). The ids are passed through
 * Helper.FormatIds before they are placed in an IN list.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using xc = System.Xml.Linq;

namespace helpdesk.helpdesk.ajax
{
    public class ajax_ticket_reports_treading_cat_data : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string ids = Request["ids"];
            string dt1 = Server.UrlDecode(Request["dt1"]);
            string dt2 = Server.UrlDecode(Request["dt2"]);
            string sql = "";
            ids = Helper.FormatIds(ids);
            // Only the quotes are doubled; dt1 is not parsed.
            dt1 = (dt1 ?? "").Replace("'", "''");
            // 到 dt2 那天为止 (含当天), 与 ajax_ticket_reports_data 一样
            dt2 = DateTime.Parse(dt2).AddDays(1).ToString("yyyy-MM-dd");
            DataSet ds = new DataSet();
            // CONVERT style 120 truncated to 10 characters leaves the yyyy-mm-dd part, so counts
            // are bucketed per calendar day and per category.
            sql = " " +
" select  CONVERT(nvarchar(10), createdate , 120) as name, "+
" COUNT(*) as value, "+
" category2name as [group] "+
" from helpdesk_lists "+
" where  "+
" createdate>='"+dt1+"' and createdate<'"+dt2+"' and  "+
" category2id in ("+ids+")  group by CONVERT(nvarchar(10), createdate , 120), category2name   order "+
" by CONVERT(nvarchar(10), createdate , 120) asc    ";
            ds = DBHelper.Instance.ExeDataSet(sql);
            Response.Write(JsonHelper.DateTableToJson(ds.Tables[0]));
        }
    }
}
