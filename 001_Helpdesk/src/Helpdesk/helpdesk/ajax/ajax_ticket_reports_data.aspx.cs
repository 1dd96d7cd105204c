/*
 * Returns ticket counts grouped by one column of helpdesk_lists over a date range, as JSON rows
 * with name and value. The column name comes from the "types" request value and goes straight into
 * the SQL. The end date is moved forward a day so that whole day is included.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Text.RegularExpressions;

namespace helpdesk.helpdesk.ajax
{
    public class ajax_ticket_reports_data : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string dt1 = Server.UrlDecode(Request["dt1"]);
            string dt2 = Server.UrlDecode(Request["dt2"]);
            // 查询当前工单类型的数据
            string sql = "";
            // 调整日期
            DateTime f1 = DateTime.Parse(dt2);
            // The end bound is exclusive, so an end day D becomes D+1 and "createdate < D+1"
            // includes every time on D. A missing or invalid dt2 throws here.
            f1=f1.AddDays(1);
            dt2 = f1.ToString("yyyy-MM-dd");
            // dt1 is not parsed; only its single quotes are doubled before it goes into the
            // literal.
            dt1 = (dt1 ?? "").Replace("'", "''");


            string type = "";
            type = Request["types"]; //contactdept 
            // The column name must consist only of letters, digits and underscores; otherwise the
            // response is an empty JSON array.
            if (type == null || !Regex.IsMatch(type, "^[A-Za-z0-9_]+$"))
            {
                Response.Write("[]");
                return;
            }
            DataSet ds = new DataSet();
            switch(type)
            {
                case "contactdept":
                case "category1name":
                case "category2name":
                    // These three columns also return an empty [group] column. Other columns
                    // return only name and value.
                    sql = " select " + type + " as name, count(*) as value ,'' as [group] from helpdesk_lists " +
" where createdate>='" + dt1 + "' " +
" and createdate<'" + dt2 + "' " +
" group by " + type +
" order by count(*) desc  ";
                    break;
                default:
                    sql = " select " + type + " as name, count(*) as value " +
" from helpdesk_lists " +
" where createdate>='" + dt1 + "' " +
" and createdate<'" + dt2 + "' " +
" group by " + type +
" order by count(*) desc  ";
                    break;
            }

            ds = DBHelper.Instance.ExeDataSet(sql);
            // An empty result is written as "[]" rather than passed to the converter.
            if (ds.Tables[0].Rows.Count > 0)
            {
                Response.Write(JsonHelper.DateTableToJson(ds.Tables[0]));
            }
            else
            {
                Response.Write("[]");
            }
            
        }
    }
}
