/*
 * Lists roles in a paged, sortable grid and checks the session role's access before showing the
 * page and its Insert and Delete buttons. The first load sets the grid's title, page size, saved
 * sort order, check-all box and total. Sorting saves the chosen order under the page's type name
 * and rebinds. Delete walks the current rows, removes each checked role by its data key, then
 * redirects back.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;

public partial class RoleList : BasePage
{
	protected void Page_Load(object sender, EventArgs e)
	{
		if (!User.Identity.IsAuthenticated)
		{
			Response.Redirect("LoginPage.aspx");
		}

		// The final argument changes with the action: 1 here to open the page, 2 to show Insert,
		// and 4 to show Delete and column 0.
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 34, 0, 1))
		{
			Response.Redirect("Default.aspx");
		}

		if (!IsPostBack)
		{
			((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(34);

			Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
			Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 34, 0, 2);
			Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 34, 0, 4);
			GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 34, 0, 4);
			GridView1.PageSize = CSettings.GetNumber("PageSize");
			GLOBAL.MakeColumnsUpper(GridView1);
			// Sort order is keyed by the page's runtime type name, the same key GridView1_Sorting
			// passes to SaveSortOrder.
			GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
			GLOBAL.AddCheckAll(GridView1);
			GLOBAL.AddTotal(GridView1, "TRole");
		}
	}

	protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
	{
		GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, "" + e.SortDirection);
		GridView1.DataBind();
	}

	protected void Button_Insert_Click(object sender, EventArgs e)
	{
		Response.Redirect("RolePage.aspx");
	}

	protected void Button_Delete_Click(object sender, EventArgs e)
	{
		for (int i = 0; i < GridView1.Rows.Count; i++)
		{
			GridViewRow row = GridView1.Rows[i];
			bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

			if (isChecked)
			{
				// DataKeys is indexed in step with Rows, so i gives the key of the checked row;
				// int.Parse throws if the key is not a whole number.
				int nID = int.Parse(GridView1.DataKeys[i].Value.ToString());
				GLOBAL.DeleteRole(nID);
			}
		}
		// A redirect, not a rebind, reloads the list after all deletions.
		Response.Redirect("RoleList.aspx");
	}

	protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
	{
		if (e.Row.RowType == DataControlRowType.DataRow)
		{
			((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
		}
	}
}
