/*
 * Serves one page of helpdesk_asset rows as JSON for a paged table. Request parameters add filters
 * to a CTE that numbers every matching row by the chosen sort. The numbered rows are copied into
 * #Table, one slice is returned, and a second select counts all of them. Extra columns come from
 * the pc_list_all.xml entries marked isused=1. Users without R.IsSupport are limited by
 * AssetHelper.MyDeptWhere and get no rows until a dept is given.
 */
using helpdesk.helpdesk.Model;
using Helpdesk.BLL;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk.ajax_pc
{
    public class Data_Pc_List : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            int pageIndex = 0;
            int pageSize = 10;


            string draw = Request["draw"] ?? "";

            string dept = Server.UrlDecode(Request["dept"] ?? "");
            string key = Server.UrlDecode(Request["key"] ?? "");

            string usestatus = Server.UrlDecode(Request["usestatus"] ?? "");

            string usetype = Server.UrlDecode(Request["usetype"] ?? "");


            string name = Server.UrlDecode(Request["name"] ?? "");
            string year1 = Request["year1"] ?? "";
            string year2 = Request["year2"] ?? "";
            string to1 = Request["to1"] ?? "";
            string to2 = Request["to2"] ?? "";
            string price1 = Request["price1"] ?? "";
            string price2 = Request["price2"] ?? "";
            string dir = Request["dir"] ?? "";
            var colname = Request["colname"];
            // colname is spliced into ORDER BY, so a value with other characters is dropped and
            // the default order is used; dir is limited to asc, desc or empty.
            if (!string.IsNullOrEmpty(colname) && !Regex.IsMatch(colname, "^[A-Za-z0-9_]+$"))
                colname = "";
            dir = dir.ToLower();
            if (dir != "asc" && dir != "desc")
                dir = "";
            // pageIndex is a row offset, not a page number. For example, pageIndex=20 with
            // pageSize=10 returns the rows numbered 21 to 30.
            if (!string.IsNullOrEmpty(Request["pageIndex"]))
                pageIndex = int.Parse(Request["pageIndex"]);
            if (!string.IsNullOrEmpty(Request["pageSize"]))
                pageSize = int.Parse(Request["pageSize"]);
            string order = "";
            // This order drives row_number, so indexs follows the sort the client chose.
            if (string.IsNullOrEmpty(colname))
                order = " order by id desc ";
            else
                order = " order by  " + colname + " " + dir;

            // Any #Table left on the connection is dropped first. ### is later replaced by the
            // configured column list.
            string sql = @"  
           IF OBJECT_ID('tempdb..#Table') IS NOT NULL
           drop table  #Table;

        with Temp as
         (
         select  row_number() over( " + order + @" ) as indexs, id, name, code, usestatus, datediff(Year,purchasedate,getdate()) as workyear,
         ###
         from helpdesk_asset   
         where 1=1 ";

            if (dept != "")
                sql += " and dept like '" + dept.Replace("'", "''") + "%'";


            if (name != "")
                sql += " and   name+code+fincode+enduser+displayname  like '%" + name.Replace("'", "''") + "%' ";



            if (key != "")
                sql += " and   supplyname+cpu_name+os_name+bios_serial+spec+dept  like '%" + key.Replace("'", "''") + "%' ";

            if (usestatus != "")
                sql += " and usestatus = '" + usestatus.Replace("'", "''") + "'";

            if (usetype != "")
                sql += " and usetype='" + usetype.Replace("'", "''") + "'";

            // datediff(Year) counts year boundaries crossed, not full years elapsed. For example,
            // a purchase in December counts as 1 in the following January.
            if (year1 != "")
                sql += " and datediff(Year,purchasedate,getdate())>=" + int.Parse(year1);

            if (year2 != "")
                sql += " and datediff(Year,purchasedate,getdate())<=" + int.Parse(year2);


            // to1 and to2 are compared with expiredate as quoted strings, which SQL Server
            // converts for the comparison.
            if (to1 != "")
                sql += " and expiredate>='" + to1.Replace("'", "''") + "'";

            if (to2 != "")
                sql += " and expiredate<='" + to2.Replace("'", "''") + "'";

            // The invariant culture keeps a decimal point in the SQL; for example, 1500.5 stays
            // 1500.5.
            if (price1 != "")
                sql += " and amount>=" + decimal.Parse(price1, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
            if (price2 != "")
                sql += " and amount<=" + decimal.Parse(price2, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);

            if (R.IsSupport)//超级权限
            {
            }
            else
            {
                // Without a dept, a non-support user gets an always-false filter, so the list
                // stays empty until a department is chosen. MyDeptWhere then appends its own
                // condition.
                if (dept == "")
                    sql = sql + " and 1=0 ";
                sql = sql + AssetHelper.MyDeptWhere("helpdesk_asset");
            }

            sql += " ) ";


            // Indexs > pageIndex and <= pageIndex+pageSize picks the slice, and the last select
            // counts the whole filtered set.
            sql = sql + @" 
                select * into #Table  from Temp ;  
                select * from #Table where Indexs>" + (pageIndex).ToString() + " and Indexs<=" + (pageIndex + pageSize).ToString() + @" ";
            // With the default id-desc numbering, sorting by Indexs desc returns the slice in
            // ascending id order.
            if (string.IsNullOrEmpty(colname))
                sql += " order by Indexs desc ";
            else
                sql = sql + " order by  " + colname + " " + dir;
            sql = sql + " select COUNT(*) from  #Table; drop table  #Table; ";


            // Each enabled config row supplies one column expression. opdate is always appended
            // last, so the list never ends with a comma.
            var dt1 = Helper.ReadConfigXml("~/app_data/pc_list_all.xml");
            DataView dv1 = new DataView(dt1);
            dv1.RowFilter = " isused=1 ";

            string f = "";
            foreach (DataRowView row in dv1)
            {
                f += row["value"].ToString() + ",";
            }
            f += "opdate";


            sql = sql.Replace("###", f);
            // @uid is bound to the current user's id for the batch.
            DataSet ds = DBHelper.Instance.ExeDataSet(sql, new SqlParameter("@uid", UserHelper.GetUserId));
            // draw is set to the current tick count. recordsTotal and recordsFiltered both take
            // the single count from the second table, and data is the page slice.
            var res2 = new
            {
                draw = DateTime.Now.Ticks,
                recordsTotal = ds.Tables[1].Rows[0][0],
                recordsFiltered = ds.Tables[1].Rows[0][0],
                data = ds.Tables[0]
            };
            var resultdata = JsonConvert.SerializeObject(res2);

            Response.Clear();
            Response.ContentType = "application/json";
            Response.Write(resultdata);

        }





    }
}
