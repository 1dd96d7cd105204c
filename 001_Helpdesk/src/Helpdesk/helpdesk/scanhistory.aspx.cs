/*
 * Lists each scan date in helpdesk_scanlist with its row count, newest date first, and hands the
 * result to Helper.PagedList with the pager cp and the repeater rpt_list. The list is bound only
 * on the first request.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;

namespace Helpdesk.Helpdesk
{
    public partial class scanhistory : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                Bind();
            }
        }

        public void Bind()
        {

            string sql = @"

SELECT scandate, COUNT(*) cnt    FROM helpdesk_scanlist
 group by Scandate  order by Scandate desc ";
            DataSet ds = DBHelper.Instance.ExeDataSet(sql);
            Helper.PagedList(cp, rpt_list, ds);
        }
    }
}
