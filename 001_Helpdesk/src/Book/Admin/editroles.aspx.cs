/*
 * Lets an administrator list, rename, delete and add roles in a grid that is always refilled from
 * UsersHelper.GetAllRoles. Each change clears the cached role data with
 * Helper.Refresh("users_roles_") before Bind runs, so the grid shows the new state. The add-role
 * panel is hidden while a row is in edit mode and shown again when an update, delete or cancel
 * ends it.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;

namespace Book.Admin
{
	public partial class Editroles : System.Web.UI.Page
	{
		protected void Page_Load(Object sender, EventArgs e)
		{
			// Binding only on the first request lets the grid rebuild its rows from view state on
			// postbacks, so the row events can still find the row they act on.
			if (!Page.IsPostBack)
			{
				Bind();
			}
		}
		public void Bind(){
			RoleList.DataSource = UsersHelper.GetAllRoles();
			RoleList.DataBind();
		}
		public void RoleList_EditCommand(Object s, GridViewEditEventArgs e)
		{
			RoleList.EditIndex =e.NewEditIndex;
			pnlAddRole.Visible = false;
			Bind();
		}
		protected void RoleList_RowDataBound(object sender, GridViewRowEventArgs e)
		{
			if (e.Row.RowType == DataControlRowType.DataRow)
			{
				DataRowView r = (DataRowView)e.Row.DataItem;

				// The flag is true only when the column's text is exactly "1"; any other value,
				// including a database null (which becomes an empty string), marks the role as not
				// a system role.
				bool issystem = r["issystem"].ToString() == "1";

				if (issystem)
				{
					e.Row.Cells[2].Text="是";
					// Cells 3 and 4 are emptied for system roles, so whatever controls those
					// columns render are removed from those rows.
					e.Row.Cells[3].Controls.Clear();
					e.Row.Cells[4].Controls.Clear();


				}
				else
				{
					e.Row.Cells[2].Text = "否";
				}
			}
		}

		protected void RoleList_RowUpdating(object sender, GridViewUpdateEventArgs e)
		{
			GridViewRow row = RoleList.Rows[e.RowIndex];

			// The role id comes from the grid's data key for the row, not from a visible cell;
			// int.Parse throws if the key is not an integer.
			int id= int.Parse(RoleList.DataKeys[e.RowIndex].Value.ToString());
			// In edit mode the first control in cell 1 is the TextBox holding the new name, so
			// this cast depends on that column staying an editable bound field.
			string rolename = ((TextBox)row.Cells[1].Controls[0]).Text;
		
			UsersHelper.UpdateRoles(id,rolename) ;
			// EditIndex is reset before Bind so the rebound grid comes back in read mode.
			RoleList.EditIndex =-1;
			Helper.Refresh("users_roles_");
			Bind();
			pnlAddRole.Visible = true;
		}

		protected void RoleList_RowDeleting(object sender, GridViewDeleteEventArgs e)
		{
		  
			int id= int.Parse(RoleList.DataKeys[e.RowIndex].Value.ToString());
			UsersHelper.DeleteRoles(id)  ;
			Helper.Refresh("users_roles_");
			Bind();

			pnlAddRole.Visible = true;
		}

		protected void RoleList_RowCancelingEdit(object sender, GridViewCancelEditEventArgs e)
		{
			RoleList.EditIndex =-1;
			Bind();
			pnlAddRole.Visible = true;
		}

		protected void btnAdd_Click(object s, EventArgs e) {
		
			string rolename = txtNewRole.Text ;
			
			// The name is passed on as typed, even if empty.
			UsersHelper.CreateRoles(rolename);

			txtNewRole.Text = "";
			Helper.Refresh("users_roles_");
			Bind();
		}
     }
}
