/*
 * Answers chart requests with name/value rows counted from helpdesk_asset, written as JSON. The
 * types parameter chooses the query. dept, os, storeplace and any other identifier become a
 * group-by column. "inout" gives per-month counts for one year, and "close" counts rows by
 * isclose. A types value that fails the pattern check, or a query with no rows, writes "[]".
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;

namespace helpdesk.helpdesk.ajax
{
    public class ajax_pc_reports_data : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string dt1 = Server.UrlDecode(Request["dt1"]);
            string dt2 = Server.UrlDecode(Request["dt2"]);
            string year = Server.UrlDecode(Request["year"]);



            string _sql = "";
            string types = Request["types"];
            // types is spliced into the SQL as a column name, so any value with characters other
            // than letters, digits and underscore is answered with "[]" here; a missing types
            // skips this check.
            if (types != null && !Regex.IsMatch(types, "^[A-Za-z0-9_]+$"))
            {
                Response.Write("[]");
                return;
            }

            System.Data.DataSet dts = new System.Data.DataSet();


            switch (types)
            {
                case "dept":
                case "os":
                case "storeplace":
                    // The empty [group] column gives these rows the same shape as the inout rows.
                    // For example, types=os returns one row for each os value with its count.
                    _sql = " select " + types + " as name, count(*) as value ,'' as [group] from helpdesk_asset group by " + types + " ";

                    break;
                case "inout":

                    // int.Parse throws when year is not a number. datediff(year, date, 'N-1-1')=0
                    // keeps dates that fall anywhere in year N. Purchases leave out '报废' rows and
                    // are grouped by purchasedate month, while '报废' rows are grouped by opdate
                    // month. union all keeps both groups, sorted by month and then by group.
                    _sql = @" 
select * from 
(
select  MONTH(purchasedate) as name , count(*) as value, '采购' as [group]  
from helpdesk_asset WHERE datediff(year,purchasedate,'" + int.Parse(year) + @"-1-1')=0  and usestatus!='报废'  group by MONTH(purchasedate)  
 
union  all 
 
select  MONTH(opdate) as name, count(*) as value, '报废' as [group]  
from helpdesk_asset WHERE datediff(year,opdate,'" + int.Parse(year) + @"-1-1')=0   and usestatus='报废' group by MONTH(opdate)  

)
A
order by  name asc , [group] asc

";

                    break;
                case "close":
                    // Only isclose values '0' and '1' are counted, each under its own fixed label.
                    _sql = @"select '未关闭' as name, count(*) as value   from helpdesk_asset  where [isclose]='0'
                union
                select '已关闭' as name, count(*) as value   from helpdesk_asset  where [isclose]='1'
                ";
                    break;


                default:
                    // Any other identifier also groups by that column, but unlike the three named
                    // cases it returns no group column.
                    _sql = " select " + types + " as name, count(*) as value  from helpdesk_asset group by " + types + " ";
                    break;
            }



            dts = DBHelper.Instance.ExeDataSet(_sql);






            // JsonHelper serializes only the first table.
            if (dts.Tables[0].Rows.Count > 0)
            {
                Response.Write(JsonHelper.DateTableToJson(dts.Tables[0]));
            }
            else
            {
                Response.Write("[]");
            }
        }


        public void get(int year)
        {
            string _sql = @"
select  MONTH(joinin) as name , count(*) as value, '入职' as [group]  
from hr_profiles WHERE datediff(year,joinin,'" + year + @"-1-1')=0 and staffstatus<>'离职' group by MONTH(joinin)  
 
union  
 
select  MONTH(expireto) as name , count(*) as value, '离职' as [group]  
from hr_profiles WHERE datediff(year,expireto,'" + year + @"-1-1')=0 and staffstatus<>'离职' group by MONTH(expireto)  

";
        }

    }
}
