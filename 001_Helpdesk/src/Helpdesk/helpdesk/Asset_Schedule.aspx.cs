/*
 * Lists helpdesk_pd_lists rows, highest id first, in a ListView paged by DataPager1. Bind runs on
 * the first load and again after each page change, re-querying the whole table each time.
 */
using DNHelper;
using Helpdesk.BLL;
using System;
using System.Data;
using System.Web.UI.HtmlControls;

namespace helpdesk.helpdesk
{
    public class Asset_Schedule : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.ListView lv;
        protected System.Web.UI.WebControls.DataPager DataPager1;

        protected void Page_Load(object sender, EventArgs e)
        {
            // CurrentIndex is set on the master page only when one exists.
            if ((dynamic)Master != null)
            {
                ((dynamic)Master).CurrentIndex = 175;
            }
            if (!Page.IsPostBack)
            {
                Bind();
            }
        }
        public void Bind()
        {
            string sql = @" select id, name, begintime,endtime, opname,  note from helpdesk_pd_lists  order by id desc ";
            DataSet set = DBHelper.Instance.ExeDataSet(sql);
            lv.DataSource = set;
            lv.DataBind();
        }
        protected void lv_PagePropertiesChanging(object sender, System.Web.UI.WebControls.PagePropertiesChangingEventArgs e)
        {
            // The pager must take the new start row before Bind, so that the rebound data shows
            // the requested page.
            DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
            Bind();
        }
    }
}
