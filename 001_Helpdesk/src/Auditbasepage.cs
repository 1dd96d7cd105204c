/*
 * Base page for audit screens: CheckRight sends users holding none of the HelpdeskConst.Audit
 * roles to deny.aspx.
 */
using System.Web;
using System.Web.UI;
using Helpdesk.BLL;



public class Auditbasepage :Page
{
    /// <summary>
    /// 检查权限
    /// </summary>
    public void CheckRight()
    {
        if (!UserHelper.IsInAnyRoles(HelpdeskConst.Audit))
        {
            Response.Redirect("deny.aspx");
        }

    }
}
