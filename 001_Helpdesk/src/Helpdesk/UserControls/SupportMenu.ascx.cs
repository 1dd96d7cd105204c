/*
 * On first load only, this sidebar shows the support panel to power users and the normal panel to
 * everyone else. It binds both repeaters to the same news category query, so either panel lists
 * the same categories.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Helpdesk.BLL;

namespace Helpdesk.UserControls
{
    public class SupportMenu : System.Web.UI.UserControl
    {
        protected Panel pnl_support;
        protected Repeater rpt_support;
        protected Panel pnl_normal;
        protected Repeater rpt_normal;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                if (HelpdeskHelper.IsPowerUser)
                {
                    pnl_support.Visible = true;
                    pnl_normal.Visible = false;
                }
                else
                {
                    pnl_support.Visible = false;
                    pnl_normal.Visible = true;
                }

                // One query result is assigned to both repeaters, and both are bound even though
                // only one panel is visible.
                rpt_normal.DataSource = rpt_support.DataSource = DBHelper.Instance.ExeDataSet(" select * from helpdesk_newscat ");
                rpt_support.DataBind();
                rpt_normal.DataBind();
            }
        }
    }
}
