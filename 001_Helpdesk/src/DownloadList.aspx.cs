/*
 * Shows downloads in a paged, sortable grid to a signed-in user whose session role passes the
 * access check, and lets that role filter, add or delete entries. Page_Load sends unauthenticated
 * or unauthorized users away, registers the filter columns and hooks the filter button on every
 * request. Only on the first request does it set up the title, page size, sort order, and which
 * buttons and checkbox column appear. Sorting and filtering rebind the grid, and deletion removes
 * each checked row by its data key, then reloads the page.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public class DownloadList : BasePage
{
	#region Controls

	protected ASP.listheader_ascx ListHeader1;
	protected ASP.listfilter_ascx ListFilter;
	protected ObjectDataSource ObjectDataSource1;
	protected GridView GridView1;
	protected Button Button_Insert;
	protected Button Button_Delete;

	#endregion

	#region Properties

	protected new System.Web.Profile.DefaultProfile Profile
	{
		get
		{
			return (System.Web.Profile.DefaultProfile)Context.Profile;
		}
	}

	protected new ASP.global_asax ApplicationInstance
	{
		get
		{
			return (ASP.global_asax)Context.ApplicationInstance;
		}
	}

	#endregion

	protected void ButtonFilter_Click(Object sender, System.EventArgs e)
	{
		GridView1.DataBind();
	}

	/// <summary>
	/// A non-empty ID wins and points to DownloadFile.aspx, so "5" gives "DownloadFile.aspx?ID=5",
	/// while an empty ID returns the stored link unchanged; sID must not be null because its Length
	/// is read.
	/// </summary>
	protected string GetDownloadUrl(String sID, String sLink)
	{
		string sDownloadUrl = "";
		if (sID.Length > 0) {
			sDownloadUrl = "DownloadFile.aspx?ID=" + sID;
		} else {
			sDownloadUrl = sLink;
		}
		return sDownloadUrl;
	}

	protected void Page_Load(object sender, System.EventArgs e)
	{
		//Check authentifikation
		if (!User.Identity.IsAuthenticated) {
			Response.Redirect("LoginPage.aspx");
		}
		//Check authorization
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 23, 0, 1)) {
			Response.Redirect("Default.aspx");
		}
		ListFilter.AddColumn(Resources.Resource.Date, "DOWNLOAD_DATE", 0);
		ListFilter.AddColumn(Resources.Resource.Number, "DOWNLOAD_NAME", 2);
		ListFilter.AddColumn(Resources.Resource.Description, "DOWNLOAD_DESCRIPTION", 2);
		ListFilter.AddColumn(Resources.Resource.Type, "TItemType", 3);
		ListFilter.AddColumn(Resources.Resource.Category, "TItemCategory", 3);
		ListFilter.AddColumn(Resources.Resource.OrgUnit, "DOWNLOAD_ORGUNIT_ID", 5);
		ListFilter.CreateControls(Master, this, "FilterDownload", 16);
		ListFilter.m_buttonFilter.Click += new System.EventHandler(this.ButtonFilter_Click);
		// These settings run only on the first request, while the filter columns above are rebuilt
		// on every load.
		if (!IsPostBack) {
			((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(23);
			//Add Warning Dialog to buttons
			Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
			//Configure Gridview from Profile
			GridView1.PageSize = CSettings.GetNumber("PageSize");
			GLOBAL.MakeColumnsUpper(GridView1);
			//Check action rights to display button
			Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 23, 0, 2);
			Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 23, 0, 4);
			//Check Delete rights and make delete checkboxes visible
			GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 23, 0, 4);
			//Load sorting order
			GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
			GLOBAL.AddCheckAll(GridView1);
			GLOBAL.AddTotal(GridView1, "TDownload");
		}
	}

	protected void GridView1_Sorting(object sender, System.Web.UI.WebControls.GridViewSortEventArgs e)
	{
		// The order is saved under the page's type name, the same key LoadSortOrder reads in
		// Page_Load.
		GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
		GridView1.DataBind();
	}

	protected void Button_Insert_Click(object sender, System.EventArgs e)
	{
		Response.Redirect("DownloadPage.aspx");
	}

	protected void Button_Delete_Click(object sender, System.EventArgs e)
	{
		int i;

		// Index i pairs each row with DataKeys[i], and only rows on the grid's current page are
		// visited.
		for (i = 0; i < GridView1.Rows.Count; i++) {
			GridViewRow gvRow = GridView1.Rows[i];
			bool bSelected = ((CheckBox)gvRow.FindControl("chkSelect")).Checked;
			if (bSelected) {
				int nID = int.Parse(GridView1.DataKeys[i].Value.ToString());
				GLOBAL.DeleteDownload(nID);
			}
		}
		// Redirecting reloads the list from scratch, so the deleted rows disappear.
		Response.Redirect("DownloadList.aspx");
	}

	protected void GridView1_RowDataBound(object sender, System.Web.UI.WebControls.GridViewRowEventArgs e)
	{
		if (e.Row.RowType == DataControlRowType.DataRow) {
			((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
		}
	}
}
