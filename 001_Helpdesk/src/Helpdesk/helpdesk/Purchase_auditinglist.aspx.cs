/*
 * Lists purchase sessions that are waiting for audit. On first load, CheckRight sends users
 * without an audit role to deny.aspx. The page then binds gv_waitlist to
 * ProductHelper.GetAuditSessionList(0, AuditStatus.Wait).
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Purchase.BLL;


namespace Helpdesk.Helpdesk
{
    public partial class Purchase_auditinglist : Auditbasepage
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                CheckRight();

                BindWaitAuidt();

            }

        }

        public void BindWaitAuidt()
        {

            gv_waitlist.DataSource = ProductHelper.GetAuditSessionList(0, AuditStatus.Wait);
            gv_waitlist.DataBind();

        }
    }
}
