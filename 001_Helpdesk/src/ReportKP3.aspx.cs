/*
 * Prepares a report page. Anonymous visitors go to the login page, and roles failing the check
 * with 1103 go to the default page. On first load it sets the title and page size and fills a user
 * list preselected with the session user. GetYesNoString formats values for display.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

public partial class ReportKP3 : BasePage
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
            Response.Redirect("LoginPage.aspx");

        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 1103, 0, 1))
            Response.Redirect("Default.aspx");

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(1103);

            GridView1.PageSize = CSettings.GetNumber("PageSize");

            UserList.DataValueField = "USER_ID";
            UserList.DataTextField = "USER_USERNAME";
            UserList.DataSource = GLOBAL.GetUserList(false);
            UserList.DataBind();
            UserList.Items.Insert(0, "");
            UserList.Items[0].Value = "0";
            GLOBAL.SetCurrentDropDownListItem(UserList, Session["UserID"]);
            // Roles passing the check with 512 cannot change the preselected user.
            if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, 1103, 0, 512) == true)
            {
                UserList.Enabled = false;
            }
        }
    }

    /// <summary>
    /// DBNull gives an empty string, any positive number gives "Ano", and zero or a negative number
    /// gives "Ne"; for example, 2 gives "Ano".
    /// </summary>
    protected string GetYesNoString(object o)
    {
        if (o != DBNull.Value)
        {
            if (System.Convert.ToInt32(o) > 0)
                return "Ano";
            else
                return "Ne";
        }

        return "";
    }
}
