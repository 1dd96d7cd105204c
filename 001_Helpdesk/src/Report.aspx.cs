/*
 * Code-behind for an updates report page: page load sends away callers whose org unit is above 2,
 * who are not logged in or whose role fails the access check, and the delete button removes the
 * record behind each checked grid row.
 */
using System;
using System.Web.UI.WebControls;
using System.Web;

public partial class AddIns_Updates_Report : BasePage
{
	protected void Page_Load(object sender, EventArgs e)
	{
		// Response.Redirect ends the request by default, so each later check runs only if the
		// earlier ones passed.
		if (GLOBAL.GetCurrentOrgUnit() > 2)
		{
			Response.Redirect("Default.aspx");
		}
		if (User.Identity.IsAuthenticated == false)
		{
			Response.Redirect("LoginPage.aspx");
		}
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 1004, 0, 1))
		{
			Response.Redirect("Default.aspx");
		}

		if (!IsPostBack)
		{
			Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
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
				// DataKeys is indexed like Rows, so index i gives the key of the same row; a
				// non-numeric key makes int.Parse throw.
				int uid = int.Parse(GridView1.DataKeys[i].Value.ToString());
				GLOBAL.DeleteUpdates(uid);
			}
		}

		// Redirecting issues a fresh request instead of re-rendering the postback.
		Response.Redirect("~/Report.aspx");
	}
}
