/*
 * Answers a getdata request with one page of helpdesk_asset rows as JSON holding code, msg, count
 * and data. Bind reads page, limit, sort field, sort order, keyword and usestatus from the
 * request. It counts matching rows with the same filters used for the page. It then selects that
 * page through row_number().
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;
using Newtonsoft.Json;

namespace helpdesk.helpdesk
{
    public partial class Pop_Asset2 : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                if (Request["t"] == "getdata")
                {
                    try
                    {
                        Response.End();
                    }
                    catch
                    {
                        Bind();
                        Response.End();

                    }

                }
            }
        }


        public void Bind()
        {
            int limit, page;
            page = int.Parse(Request["page"]);

            limit = int.Parse(Request["limit"]);
            // Row numbers start at 1; page 3 with limit 10 gives r1=20 and r2=30, which selects
            // Indexs 21 to 30.
            int r1 = (page - 1) * limit;
            int r2 = (page) * limit;

            string ff = Request["order"];
            string ol = Request["field"];
            // The sort field must look like an identifier, otherwise id is used; the order must be
            // asc or desc, otherwise it is left empty and SQL Server sorts ascending.
            if (ol == null || !System.Text.RegularExpressions.Regex.IsMatch(ol, "^[A-Za-z_][A-Za-z0-9_]*$")) ol = "id";
            if (ff == null || (ff.ToLower() != "asc" && ff.ToLower() != "desc")) ff = "";

            string usestatus = Request["usestatus"]?.Replace("'", "''");

            // Single quotes are doubled because key is concatenated into a string literal in both
            // queries.
            string key = (Request["key"]??"").Replace("'", "''");

            string strcount = " select count(*) from helpdesk_asset where  1=1 ";
            if (key != "")
            {
                strcount = strcount + " and name+code+displayname+dept like '%" + key + "%' ";
            }
            if (usestatus != "")
            {
                strcount = strcount + " and usestatus='" + usestatus + "' ";
            }
            string count = DBHelper.Instance.ExeScalar(strcount).ToString();



            string strsql = " select * from (select row_number() over(order by " + ol + " " + ff + " ) as Indexs,   id , name , code, fincode ,  usestatus, enduser,displayname,dept   from helpdesk_asset where  1=1  ";
            if (key != "")
            {
                strsql = strsql + " and name+code+displayname+dept like '%" + key + "%' ";
            }
            if (usestatus != "")
            {
                strsql = strsql + " and usestatus='" + usestatus + "' ";
            }

            strsql = strsql + " ) A  where Indexs>" + r1.ToString() + " and Indexs<=" + r2.ToString();



            DataSet ds = DBHelper.Instance.ExeDataSet(strsql);

            // count is the total over all pages, so the client can size its pager while data holds
            // only the current page.
            string json = "{\"code\":0,\"msg\":\"\",\"count\":" + count + ",\"data\":" + JsonConvert.SerializeObject(ds.Tables[0]) + "}";



            Response.Write(json);
        }


    }
}
