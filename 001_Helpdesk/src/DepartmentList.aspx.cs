/*
 * Lists departments in a filterable, sortable grid and lets permitted users add or bulk-delete
 * them. Page_Load sends unauthenticated users to the login page and users failing the view check
 * to Default.aspx. It then rebuilds the filter on every request and, on first load only, sets the
 * title, buttons, paging, sort order and totals; the handlers rebind the grid or reload the page.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

public partial class DepartmentList : BasePage
{

    protected void ButtonFilter_Click(object sender, System.EventArgs e)
    {
        this.GridView1.DataBind();
    }
    
    protected void Page_Load(object sender, System.EventArgs e)
    {

        if (User.Identity.IsAuthenticated == false)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // The last argument is 2 for the insert button and 4 for the delete controls below;
        // failing the check with 1 leaves the page.
        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 36, 0, 1) == false)
        {
            Response.Redirect("Default.aspx");
        }

        // Filter controls and their click handler are recreated on every request, postbacks
        // included, so the filter button's click event can fire.
        ListFilter.AddColumn(Resources.Resource.Name, "DEPARTMENT_NAME", 2);
        ListFilter.AddColumn(Resources.Resource.Description, "DEPARTMENT_DESCRIPTION", 2);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "DEPARTMENT_ORGUNIT_ID", 5);
        ListFilter.CreateControls(Master, this, "FilterDepartment", 65536);
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);
        
        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(36);
            this.Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 36, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 36, 0, 4);
            // Column 0 shares the delete button's check.
            this.GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 36, 0, 4);
            this.GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
            GLOBAL.LoadSortOrder(this.GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(this.GridView1);
            GLOBAL.AddTotal(GridView1, "TDepartment");
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // Stored under the page type name, the same key LoadSortOrder reads on first load.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        this.GridView1.DataBind();
    }
    
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("DepartmentPage.aspx");
    }
        
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Rows and DataKeys share indexes, so key i belongs to row i; only the current page's rows
        // are visited.
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = (GridViewRow)GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

            if (isChecked)
            {
                int k = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteDepartment(k);
            }

        }
        
        // Reloading with a fresh request rebinds the grid without the deleted departments.
        Response.Redirect("DepartmentList.aspx");
    }
    
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Header and footer rows have no chkSelect checkbox, so only data rows are wired.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

}
