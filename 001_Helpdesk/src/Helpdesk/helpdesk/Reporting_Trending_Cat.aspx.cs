/*
 * Loads the whole category table on first load and binds its top-level rows, those with parentid
 * 0, to gv_cat.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;

namespace helpdesk.helpdesk
{
    public class Reporting_Trending_Cat : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.GridView gv_cat;
        private DataSet ds=new DataSet();

        protected void Page_Load(object sender, EventArgs e)
        {

            ((dynamic)Master).CurrentIndex = 5;
            if (!Page.IsPostBack)
            {
                String sql = "  select id,catname,parentid from helphesk_categories ";

                ds = DBHelper.Instance.ExeDataSet(sql);


                DataView dv = new DataView( ds.Tables[0]);
                dv.RowFilter="parentid=0";

                gv_cat.DataSource=dv;
                gv_cat.DataBind();

            }
        }//end load

        /// <summary>
        /// Filters the same loaded table for the children of pid, so it returns rows only when ds
        /// was filled earlier in the same request.
        /// </summary>
        public DataView GetSub(object pid)
        {
            DataView dv = new DataView(ds.Tables[0]);
            dv.RowFilter = "parentid=" + pid?.ToString();
            return dv;

        }

    }
}
