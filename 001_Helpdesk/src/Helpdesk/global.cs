/*
 * Application-wide hooks. At start, ScriptManager's "jquery" resource name is mapped to ~/1.js.
 * When a session starts for an authenticated request, the user's last login time is set and their
 * login counter is incremented. The other event handlers are empty.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

namespace helpdesk
{
    public class @global : System.Web.HttpApplication
    {

        protected void Application_Start(object sender, EventArgs e)
        {
            System.Web.UI.ScriptManager.ScriptResourceMapping.AddDefinition(
"jquery", new System.Web.UI.ScriptResourceDefinition
{
    Path = "~/1.js"

});
        }

        protected void Session_Start(object sender, EventArgs e)
        {
            if (Request.IsAuthenticated)
            {
                // The counter rises once per new session, not once per request.
                int uid = UserHelper.GetUserId;
                // 更新登录时间
                string sql = " update users_users set lastlogin=GETDATE(),logintimes=logintimes+1 where uid=" + uid;
                DBHelper.Instance.ExeNonquery(sql);

            }

        }

        protected void Application_BeginRequest(object sender, EventArgs e)
        {
        }

        protected void Application_AuthenticateRequest(object sender, EventArgs e)
        {
        }

        protected void Application_Error(object sender, EventArgs e)
        {
        }

        protected void Session_End(object sender, EventArgs e)
        {
        }

        protected void Application_End(object sender, EventArgs e)
        {
        }
    }
}
