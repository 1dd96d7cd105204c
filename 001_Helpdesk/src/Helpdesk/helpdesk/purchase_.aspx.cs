/*
 * Builds the purchase navigation frame: when HelpdeskHelper.IsAudit is true, it adds a tree node
 * that opens the purchase auditing list in the frame named themain and shows pnl_support;
 * otherwise the panel is hidden.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace Helpdesk.Helpdesk
{
    public partial class purchase_ : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (global::Helpdesk.BLL.HelpdeskHelper.IsAudit)
            {
                TreeNode node = new TreeNode();
                node.NavigateUrl = "Purchase_auditinglist.aspx";
                node.Target = "themain";
                node.Text = "审批采购";
                tv_nav.Nodes.Add(node);
                pnl_support.Visible = true;
            }
            else
            {
                pnl_support.Visible = false;
            }
        }
    }
}
