/*
 * Lists computers from ad_pcs in a paged ListView. Results are narrowed by an optional name
 * keyword and by the root query string, which keeps only computers whose oudept starts with that
 * OU path. Bind rebuilds the query and rebinds on first load, on each search click and each time
 * the pager moves, since the data is fetched fresh every time.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using helpdesk.BLL;
using System.Data.SqlClient;

namespace helpdesk.Admin
{
    public partial class Ad_OU_PC : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.TextBox txt_key;
        protected System.Web.UI.WebControls.Button btn_search;
        protected ListView ListView1;
        protected DataPager DataPager1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (!this.Page.IsPostBack)
            {
                Bind();
            }
        }

        public void Bind()
        {
            // "where 1=1" lets every optional filter be appended with a leading "and" whatever
            // combination applies.
            string sql = "select  * from ad_pcs where 1=1 ";
            if (this.txt_key.Text != "")
            {
                // Single quotes are doubled so the keyword stays inside the SQL string literal; an
                // empty box adds no name filter.
                sql += " and    pcname  like '%" + txt_key.Text.Replace("'", "''") + "%'   ";
            }


            if (!string.IsNullOrEmpty(Request.QueryString["root"]))
            {
                // Prefix match, so choosing an OU in the tree also lists computers in OUs beneath
                // it; the root value is URL-decoded and its quotes doubled first.
                sql += " and oudept like '" + (Server.UrlDecode(Request.QueryString["root"]) ?? "").Replace("'", "''") + "%'";
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                ListView1.DataSource = ds;
                ListView1.DataBind();
            }
            else
            {
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                ListView1.DataSource = ds;
                ListView1.DataBind();
            }



        }

        protected void btn_search_Click(object sender, EventArgs e)
        {
            this.Bind();
        }

        protected void ListView1_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            // The pager's start row and page size are set before rebinding so that Bind shows the
            // requested page.
            DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
            Bind();
        }
    }
}
