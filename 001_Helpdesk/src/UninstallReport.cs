/*
 * Code-behind for an uninstall report page: page load checks login and role access, then on first
 * load fills an org unit drop-down, and the delete button removes the record behind each checked
 * grid row before reloading the page.
 */
using System;
using System.Web.UI.WebControls;

public partial class AddIns_Uninstall_Report : BasePage
{
	protected void Page_Load(object sender, EventArgs e)
	{
		if (User.Identity.IsAuthenticated == false)
		{
			Response.Redirect("LoginPage.aspx");
		}
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 1003, 0, 1))
		{
			Response.Redirect("Default.aspx");
		}

		// The list is bound only on the first load, so postbacks keep the user's selection.
		if (!IsPostBack)
		{
			Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

			this.OrgUnitList.DataValueField = "ORGUNIT_ID";
			this.OrgUnitList.DataTextField = "ORGUNIT_NAME";
			this.OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(0, 0);
			this.OrgUnitList.DataBind();
			// The blank entry is inserted after DataBind so that binding cannot drop it; it gets
			// the value "0".
			this.OrgUnitList.Items.Insert(0, "");
			this.OrgUnitList.Items[0].Value = "0";
		}
	}

	protected void Button_Delete_Click(object sender, EventArgs e)
	{
		for (int i = 0; i < GridView1.Rows.Count; i++)
		{
			GridViewRow row = GridView1.Rows[i];
			bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

			if (isChecked)
			{
				// The row index i also selects that row's data key, so each checked row deletes
				// its own record.
				int uninstallid = int.Parse(GridView1.DataKeys[i].Value.ToString());
				GLOBAL.DeleteUninstall(uninstallid);
			}
		}

		// Redirecting issues a fresh request instead of re-rendering the postback.
		Response.Redirect("~/AddIns/Uninstall/Report.aspx");
	}
}
