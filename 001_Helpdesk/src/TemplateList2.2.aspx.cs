/*
 * Lets a user edit several templates at once in a DataList and save the checked rows. Page_Load
 * requires login and read access to page 205, and it sets the header title on the first load.
 * Button_Save_Click requires write access, runs one parameterized UPDATE per checked row keyed by
 * the DataList's data key, and then rebinds the list.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;
using System.Resources;

using Helpdesk;
using Resources;

public partial class TemplateList2 : BasePage
{
	protected void Page_Load(object sender, EventArgs e)
	{
		if (User.Identity.IsAuthenticated == false)
		{
			Response.Redirect("LoginPage.aspx");
			return;
		}

		if (CRoles.ValidateAccess(
			GLOBAL.GetObjectInt(Session["RoleID"]), // must be session
			0,
			205,
			0,
			CRoles.ACCESSTYPE_READ
			) == false)
		{
			Response.Redirect("Default.aspx");
			return;
		}

		if (!IsPostBack)
		{
			(ListHeader1.FindControl("Title") as Label).Text = GLOBAL.GetSiteMapLabel(205	); // related document template >> new
		}
	}

	protected void Button_Save_Click(object sender, EventArgs e)
	{
		SqlConnection objConnection = GLOBAL.GetNewOpenConnection();
		SqlCommand objCommand;

		// Read access is enough to view the page, but saving checks write access separately.
		if (CRoles.ValidateAccess(
			GLOBAL.GetObjectInt(Session["RoleID"]), // must be session
			0,
			205,
			0,
			CRoles.ACCESSTYPE_WRITE
			) == false)
		{
			Response.Redirect("Default.aspx");
			return;
		}

		foreach (DataListItem dli in DataListTemplates2.Items)
		{
		CheckBox chkSelect = dli.FindControl("chkSelect") as CheckBox;
		// Unchecked rows are skipped, so any edits made in them are not saved.
		if (chkSelect.Checked == false) continue;

		TextBox templateName = dli.FindControl("Name") as TextBox;
		TextBox templateDescription = dli.FindControl("Description") as TextBox;
		TextBox templateSubject = dli.FindControl("Subject") as TextBox;
		FredCK.FCKeditorV2.FCKeditor templateBody = dli.FindControl("Body") as FredCK.FCKeditorV2.FCKeditor;

		string sSql = "update TEMPLATE set ";
		sSql += "  TEMPLATE_NAME = @templateName";
		sSql += ", TEMPLATE_DESCRIPTION = @templateDescription";
		sSql += ", TEMPLATE_SUBJECT = @templateSubject";
		sSql += ", TEMPLATE_BODY = @templateBody";
		sSql += " where TEMPLATE_ID = @templateId";

		objCommand = objConnection.CreateCommand();
		objCommand.CommandText = sSql;
		objCommand.Parameters.Add("@templateName", System.Data.SqlDbType.NVarChar, GLOBAL.m_nSQLLength);
		objCommand.Parameters.Add("@templateDescription", System.Data.SqlDbType.NVarChar, GLOBAL.m_nSQLLength);
		objCommand.Parameters.Add("@templateSubject", System.Data.SqlDbType.NVarChar, GLOBAL.m_nSQLLength);
		// The body goes in as NText with no length limit, while the name, description and subject
		// are capped at GLOBAL.m_nSQLLength.
		objCommand.Parameters.Add("@templateBody", System.Data.SqlDbType.NText);
		objCommand.Parameters.Add("@templateId", System.Data.SqlDbType.Int);
		objCommand.Parameters["@templateName"].Value = templateName.Text;
		objCommand.Parameters["@templateDescription"].Value = templateDescription.Text;
		objCommand.Parameters["@templateSubject"].Value = templateSubject.Text;
		objCommand.Parameters["@templateBody"].Value = GLOBAL.MakeObjectNull(templateBody.Value);
		// DataKeys is indexed by ItemIndex, so each update targets the template id bound to that
		// row.
		objCommand.Parameters["@templateId"].Value = DataListTemplates2.DataKeys[dli.ItemIndex];
		objCommand.ExecuteNonQuery();
		}
		
		objConnection.Close();

		// Rebinding reloads the list from its data source so the saved values are shown.
		DataListTemplates2.DataBind();
	}
}
