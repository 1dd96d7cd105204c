/*
 * Ends the current login: it clears the cached module entry and the session, calls
 * UsersHelper.Logout, and always redirects to default.aspx.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Helpdesk
{
    public partial class Logout : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // Errors are swallowed so the redirect below still runs.
            try
            {
                Cache.Remove("module");
                Session["SessionMyID"] = null;
                Session["SessionMyUsername"] = null;
                Session.Clear();
                Session.Abandon();
                UsersHelper.Logout();
            }
            catch (Exception )
            {
            }
            Response.Redirect("default.aspx");
        }
    }

}
