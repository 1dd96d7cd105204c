/*
 * Serves one page of helpdesk_asset_software rows as JSON, in the same way as the other asset
 * lists. Filters from the request go into a CTE numbered by the chosen order, and the rows are
 * copied into #Table3. The requested slice and a total count are then returned in one JSON object.
 * Non-support users are limited by AssetHelper.MyDeptWhere and get nothing until a dept is given.
 */
using helpdesk.helpdesk.Model;
using Newtonsoft.Json;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk.ajax_pc
{
    public class Data_Software_List : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            int pageIndex = 0;
            int pageSize = 10;


            string draw = Request["draw"] ?? "";
            string belongto = Server.UrlDecode(Request["belongto"] ?? "");
            string types = Server.UrlDecode(Request["types"] ?? "");
            string id = Server.UrlDecode(Request["id"] ?? "");

            string name = Server.UrlDecode(Request["name"] ?? "");

            string key = Server.UrlDecode(Request["key"] ?? "");

            string dir = Request["dir"] ?? "";
            var colname = Request["colname"];
            // Only identifier characters are allowed in colname because it is spliced into ORDER
            // BY; dir must be asc, desc or empty.
            if (!string.IsNullOrEmpty(colname) && !Regex.IsMatch(colname, "^[A-Za-z0-9_]+$"))
                colname = "";
            dir = dir.ToLower();
            if (dir != "asc" && dir != "desc")
                dir = "";


            string dept = Server.UrlDecode(Request["dept"] ?? "");
            // pageIndex counts rows, not pages. For example, pageIndex=30 with pageSize=10 returns
            // the rows numbered 31 to 40.
            if (!string.IsNullOrEmpty(Request["pageIndex"]))
                pageIndex = int.Parse(Request["pageIndex"]);
            if (!string.IsNullOrEmpty(Request["pageSize"]))
                pageSize = int.Parse(Request["pageSize"]);
            string order = "";
            if (string.IsNullOrEmpty(colname))
                order = " order by id desc ";
            else
                order = " order by  " + colname + " " + dir;




            // Any #Table3 left on the connection is dropped first, and then every matching
            // software row is numbered by the chosen order.
            string sql = " \r\n\r\nIF OBJECT_ID('tempdb..#Table3') IS NOT NULL\r\n    drop table  #Table3;\r\n\r\n        with Temp as\r\n         (\r\n          select\r\n         row_number() over( " + (order) + @" ) as indexs, 
        id,softwarename,supplyname,serial,types,belongto,displayname,dept, version,note ,
os,db,lng  from dbo.helpdesk_asset_software
        where 1=1 ";

            if (belongto != "")
                sql += " and belongto = '" + belongto.Replace("'", "''") + "'";




            // int.Parse makes a non-numeric id throw instead of filtering.
            if (id != "")
                sql += " and id=" + int.Parse(id);
            // dept is matched as a prefix of the stored department.
            if (dept != "")
                sql += " and dept like '" + dept.Replace("'", "''") + "%'";

            if (types != "")
                sql += " and types = '" + types.Replace("'", "''") + "'";

            // The term is searched in enduser and displayname joined together.
            if (name != "")
                sql += " and enduser+displayname like  '%" + name.Replace("'", "''") + "%'";


            // The fields are joined with spaces, so a term without spaces cannot match across two
            // adjacent values.
            if (key != "")
                sql += " and  softwarename+' '+supplyname+' '+os+' '+db+' '+lng  like '%" + key.Replace("'", "''") + "%' ";

            if (R.IsSupport)//超级权限
            {
            }
            else
            {
                // Non-support users get an always-false filter until a dept is given, plus
                // whatever MyDeptWhere adds.
                if (dept == "")
                    sql = sql + " and 1=0 ";
                sql = sql + AssetHelper.MyDeptWhere("helpdesk_asset_software");
            }
            sql += " ) ";


            // The numbered rows are copied into #Table3, and only Indexs in (pageIndex,
            // pageIndex+pageSize] come back.
            sql = sql + @" 
                select * into #Table3  from Temp ;  
                select * from #Table3 where Indexs>" + (pageIndex).ToString() + " and Indexs<=" + (pageIndex + pageSize).ToString() + @" ";
            // Under the default numbering, Indexs desc returns the slice in ascending id order.
            if (string.IsNullOrEmpty(colname))
                sql += " order by Indexs desc ";
            else
                sql = sql + " order by  " + colname + " " + dir;
            sql = sql + " select COUNT(*) from  #Table3; drop table  #Table3; ";
            DataSet ds = DBHelper.Instance.ExeDataSet(sql, new SqlParameter("@uid", UserHelper.GetUserId));
            // draw is set to the current tick count, and both totals are the count of all filtered
            // rows from the second table.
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
