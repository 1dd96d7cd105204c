/*
 * Serves the archive page: a signed-in user with View right on the Archive screen gets the list
 * header titled from the site map on first load, while others are sent to the login or default
 * page.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.OleDb;

// Archive email messages

public class Archive : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;

    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)Context.Profile; }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)Context.ApplicationInstance; }
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect ends the response, so the rights check below runs only for signed-in
        // users.
        if (!User.Identity.IsAuthenticated) Response.Redirect("LoginPage.aspx");

        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.Archive, 0, (int)GLOBAL.enumRight.View))
            Response.Redirect("Default.aspx");

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(GLOBAL.enumGUI.Archive);
        }
    }
}
