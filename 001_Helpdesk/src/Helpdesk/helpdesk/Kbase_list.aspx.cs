/*
 * Knowledge-base list page. Page_Load shows the articles of the categories the user may see,
 * optionally narrowed to the kcatid query value. Both button handlers record the search keywords,
 * then redirect to searchresult.aspx. The two handlers have identical bodies, so a change to one
 * must be copied to the other.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    public partial class Kbase_list : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // GetKbaseList returns null when the user may see no category; the list is then left
            // unbound.
            DataSet ds = KbaseHelper.GetKbaseList(Request.QueryString["kcatid"]);

            if (ds != null)
            {
                // This runs on every request, postbacks included, so the pager is rebound before
                // any click handler runs.
                Helper.PagedList(this.CollectionPager1, this.ds_searchresult, ds);
            }

        }
        protected void Button1_Click(object sender, EventArgs e)
        {
            string strkeyword = txtkeyword.Text;
            // Splitting on a single space turns runs of spaces into empty entries, which the check
            // below skips.
            string[] keyword = strkeyword.Split(' ');

            string sqlstr = "";
            List<SqlParameter> paras = new List<SqlParameter>();
            foreach (string keystr in keyword)
            {
                if (keystr != "")
                {
                    // Naming parameters by paras.Count keeps them unique within the batch.
                    // Example: "vpn printer" gives @keyword0 = "vpn" and @keyword1 = "printer".
                    string paraName = "@keyword" + paras.Count;
                    paras.Add(new SqlParameter(paraName, keystr));
                    // For each keyword, a new keyword row is inserted with count 1, or the
                    // existing row's count is raised by 1.
                    sqlstr = sqlstr + " if not exists( select * from helpdesk_searchkey where keyword=" + paraName + @")
                    begin
insert into helpdesk_searchkey(keyword,count) values(" + paraName + @",1)
end
else
update helpdesk_searchkey set count=count+1 where keyword=" + paraName + @" ;  ";

                }
            }

            // Input made only of spaces leaves sqlstr empty, so no database call is made.
            if (sqlstr != "")
                DBHelper.Instance.ExeNonquery(sqlstr, paras.ToArray());


            // The raw text box value is URL-encoded here; searchresult decodes it and splits it
            // into keywords again.
            Response.Redirect("searchresult.aspx?key=" + Server.UrlEncode(this.txtkeyword.Text));

        }

        /// <summary>
        /// Same steps as Button1_Click: count each non-empty keyword, then redirect to the search
        /// results.
        /// </summary>
        protected void Button1_Click1(object sender, EventArgs e)
        {
            string strkeyword = this.txtkeyword.Text;
            string[] keyword = strkeyword.Split(' ');

            string sqlstr = "";
            List<SqlParameter> paras = new List<SqlParameter>();
            foreach (string keystr in keyword)
            {
                if (keystr != "")
                {
                    string paraName = "@keyword" + paras.Count;
                    paras.Add(new SqlParameter(paraName, keystr));
                    sqlstr = sqlstr + " if not exists( select * from helpdesk_searchkey where keyword=" + paraName + @")
                    begin
insert into helpdesk_searchkey(keyword,count) values(" + paraName + @",1)
end
else
update helpdesk_searchkey set count=count+1 where keyword=" + paraName + @" ;  ";

                }
            }

            if (sqlstr != "")
                DBHelper.Instance.ExeNonquery(sqlstr, paras.ToArray());


            Response.Redirect("searchresult.aspx?key=" + Server.UrlEncode(this.txtkeyword.Text));
        }



    }
}
