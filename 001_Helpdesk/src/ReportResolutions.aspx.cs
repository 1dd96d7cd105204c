/*
 * Prepares a report grid for authenticated users: on the first request it sets the header title
 * from site-map entry 104, takes the grid's page size from the PageSize setting and passes the
 * grid to GLOBAL.MakeColumnsUpper.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class ReportResolutions : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(104);

            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
        }
    }
}
