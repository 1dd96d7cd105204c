/*
 * Customer list page. Each request checks the login and select access, then registers the filter
 * columns and builds the filter controls, and hooks the filter button. It also sets up the grid
 * together with its column chooser. Settings that view state keeps (title, button visibility, page
 * size, sort order, check-all, total) are applied only on the first load. Sorting saves the order
 * under the page class name. Delete removes each checked row by its data key and reloads the page.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

// Code-behind of the customer list (ASP.customerlist_aspx, ASP/CustomerList.aspx.designer.cs): TCustomer
// through GLOBAL.GetCustomerList / DeleteCustomer, filter, columns, insert and delete of the selected rows.
public partial class CustomerList : BasePage
{
    /// <summary>
    /// Rebinding lets the grid fetch its data again with the filter values just posted.
    /// </summary>
    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView1.DataBind();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // Without select rights on the customer site-map entry, the user is sent to the start
        // page.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.SITEMAP_Customers, 0, GLOBAL.ACCESS_SELECT))
        {
            Response.Redirect("Default.aspx");
        }

        // These columns are registered on every request, postbacks included, because
        // CreateControls builds the filter fields dynamically and they must exist again to keep
        // their posted values.
        ListFilter.AddColumn(Resources.Resource.Name, "CUSTOMER_NAME", FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.Description, "CUSTOMER_DESCRIPTION", FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.Email, "CUSTOMER_EMAIL1", FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "CUSTOMER_ORGUNIT_ID", FColType.ColType_OrgUnit);
        ListFilter.CreateControls(Master, this, "FilterCustomer", 8);
        // The handler is attached after CreateControls, since that call provides m_buttonFilter.
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);

        // The grid gets the column chooser's panel and the page name; ListColumns1 then holds a
        // reference back to the grid.
        GridView1.MyInit((Panel)ListColumns1.FindControl("PanelControls"), this.Page.GetType().Name);
        ListColumns1.g = GridView1;

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(GLOBAL.SITEMAP_Customers);
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.SITEMAP_Customers, 0, GLOBAL.ACCESS_INSERT);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.SITEMAP_Customers, 0, GLOBAL.ACCESS_DELETE);
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            // The checkbox column is shown only when the user may delete, because the checkboxes
            // exist only to pick rows for deleting.
            GridView1.Columns[0].Visible = Button_Delete.Visible;
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TCustomer");
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The sort order is stored under the page class name, the same key LoadSortOrder reads on
        // the next first load.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        if (GridView1.HeaderRow == null)
        {
            return;
        }
        CheckBox chkSelectAll = (CheckBox)GridView1.HeaderRow.FindControl("chkSelectAll");
        if (chkSelectAll != null)
        {
            // After every bind the header's select-all box starts unchecked, so it never claims
            // rows it did not check.
            chkSelectAll.Checked = false;
        }
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("CustomerPage.aspx");
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Row i and DataKeys[i] describe the same record, so the checked row's key gives the
        // customer id.
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            if (((CheckBox)row.FindControl("chkSelect")).Checked)
            {
                GLOBAL.DeleteCustomer(int.Parse(GridView1.DataKeys[i].Value.ToString()));
            }
        }
        // Redirecting reloads the list from scratch instead of rebinding on this postback.
        Response.Redirect("CustomerList.aspx");
    }
}
