/*
 * Adds navigation links to tv_nav on every request according to role: supporters get the
 * new-survey page, super users get the survey approval page, and a user with both roles gets both,
 * each opening in the themain frame.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    public partial class surverys_ : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            if (HelpdeskHelper.IsSupport)
            {
                TreeNode tn = new TreeNode();
                tn.NavigateUrl = "survery_help.aspx";
                tn.Target = "themain";
                tn.Text = "新建问卷调查";
                tv_nav.Nodes.Add(tn);
            }
            if (HelpdeskHelper.IsSuper)
            {
                TreeNode tn = new TreeNode();
                tn.NavigateUrl = "survery_mgr.aspx";
                tn.Target = "themain";
                tn.Text = "调查审批与管理";
                tv_nav.Nodes.Add(tn);
            }
        }
    }
}
