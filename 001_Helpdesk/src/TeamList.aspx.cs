/*
 * Lists teams in a paged, sortable grid with a filter bar, and deletes the teams whose rows are
 * ticked. The filter is rebuilt and its button rewired on every request. The title,
 * access-dependent buttons, page size and saved sort are set only on first load.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class TeamList : BasePage
{
    //-------------------------------------------------------------------------
    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        // Rebinds the grid so it is queried again after the filter button is pressed.
        GridView1.DataBind();
    }
    //-------------------------------------------------------------------------
    protected void Page_Load(object sender, EventArgs e)
    {
		if (!User.Identity.IsAuthenticated)
			Response.Redirect("LoginPage.aspx");

        // Access checks use 32, which is also the site map label number. Right 2 governs insert,
        // and right 4 governs both the delete button and the select column.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 32, 0, 1))
            Response.Redirect("Default.aspx");

        // Filter columns and the button handler are recreated on each request because controls and
        // handlers set up in code do not survive between requests.
        ListFilter.AddColumn(Resources.Resource.Name, "TEAM_NAME", 2);
        ListFilter.AddColumn(Resources.Resource.Description, "TEAM_DESCRIPTION", 2);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "TEAM_ORGUNIT_ID", 5);
        ListFilter.CreateControls(Master, this, "FilterTeam", 4096);
        ListFilter.m_buttonFilter.Click += new System.EventHandler(this.ButtonFilter_Click);

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(32);
            // The client confirmation script runs first and cancels the postback when it returns
            // false.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 32, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 32, 0, 4);
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 32, 0, 4);

            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
            // Restores the sort that GridView1_Sorting saved under this page's type name.
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TTeam");
        }
    }
    //-------------------------------------------------------------------------
    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // Stores the new sort under the key LoadSortOrder reads, then rebinds.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }
    //-------------------------------------------------------------------------
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("TeamPage.aspx");
    }
    //-------------------------------------------------------------------------
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // GridView1.Rows holds only the current page's rows. Each ticked row is deleted by its
        // data key at the same index, then the bare page is reloaded from the database.
        for (int i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow r = GridView1.Rows[i];
            bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
            if (bItemSelected == true)
            {
                int nTeamID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteTeam(nTeamID);
            }
        }
        Response.Redirect("TeamList.aspx");
    }
    //------------------------------------------------------------------------------
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Only data rows get the client click script on the select checkbox; header and footer
        // rows are skipped.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    //-----------------------------------------------------------------------------
}
