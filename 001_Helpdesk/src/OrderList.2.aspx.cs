/*
 * Lists orders in a paged, sortable grid with a selection checkbox on each row, and applies bulk
 * actions to the checked rows on the current page. Page_Load checks access and lazily caches the
 * order property list in GLOBAL. On the first request it also fills the admin, status and category
 * dropdowns, sets column and button visibility by user group, and sets the page size and initial
 * sort. Page_PreRender then adjusts the buttons and columns for masked and mobile modes and binds
 * the grid, and RowDataBound fills and colours each row from the cached properties. The action
 * handlers gather the data keys of checked rows, call a data-source delete or a stored procedure,
 * report the outcome in LabelUpdate, and most then refresh the ListFilter pager and totals.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Drawing;
using System.Collections.Generic;

public partial class OrderList : System.Web.UI.Page
{
    // Total label in the grid footer
    protected Label LabelTotal
    {
        // FooterRow is null until the grid has a footer, so callers such as ListFilter get null in
        // that case instead of an exception from FindControl.
        get { return GridView1.FooterRow == null ? null : (Label)GridView1.FooterRow.FindControl("LabelTotal"); }
    }

    /// <summary>
    /// Runs on every request; the dropdown filling, group-based visibility, page size and initial
    /// sort happen only on the first load, and view state carries them across postbacks.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        // Check read attributes
        GLOBAL.CheckAttributes(this.Page, GLOBAL.RWAttributesMode.ReadOnly);

        // Initialise fields which are associated with Order Ticket as a while: Status, AssignedTo, Category, Model
        if (GLOBAL.LST_ObjectProperties_ORDER == null)
        {
            // Filled once and kept on GLOBAL, so later requests reuse it; RowDataBound iterates
            // this list, so it must be set before the grid binds in Page_PreRender.
            GLOBAL.LST_ObjectProperties_ORDER = GLOBAL.GetObjectPropertiesList(GLOBAL.ObjectsOf.Orders, "ORDER");
        }

        if (!IsPostBack)
        {
            // The membership check runs only on the first request; postbacks skip it and rely on
            // the attribute check above.
            GLOBAL.CheckCurrentUserAccessMembership(this.Page, 2, 3);

            // Fill status list
            StatusList.DataSource = GLOBAL.GetRecordSet("sp_Get_Status", null, 0, 0, null);
            StatusList.DataTextField = "ITEMSTATUS_NAME";
            StatusList.DataValueField = "ITEMSTATUS_ID";
            StatusList.DataBind();

            // Fill category list
            CategoryList.DataSource = GLOBAL.GetRecordSet("sp_Get_Category", null, 0, 0, null);
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataBind();

            // Fill assigned to list
            List<SqlParameter> parameters_adminusers = new List<SqlParameter>(1);
            // Restricts the list to administrator users, so AdminList offers only those users as
            // the assignee that Button_SetAttributes_Click sends.
            parameters_adminusers.Add(new SqlParameter("@useradmin", UserAdministrator.True));

            AdminList.DataSource = GLOBAL.GetRecordSet("sp_Get_Users", null, 0, 0, parameters_adminusers);
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataValueField = "USER_ID";
            AdminList.DataBind();

            // Get info about user and his access rights
            Users cur_user = Users.GetUserInfo(((Users)Session[SessionItems.User]).UserName);

            // Members of group 4 or group 5 see grid columns 7, 8 and 10 in addition to those
            // visible by default.
            if (GLOBAL.IsBelongsToUserGroup(cur_user.UserID, 4) || GLOBAL.IsBelongsToUserGroup(cur_user.UserID, 5))
            {
                GridView1.Columns[7].Visible = GridView1.Columns[8].Visible = GridView1.Columns[10].Visible = true;
            }
            
            // Hiding Assigned to, Status, Category buttons from non-controller
            CheckBox_Admin.Visible = CheckBox_Status.Visible = CheckBox_Category.Visible = AdminList.Visible = StatusList.Visible = CategoryList.Visible = Button_SetAttributes.Visible = Button_DeleteConfirms.Visible = false;

            // The attribute controls on the line above stay hidden for everyone on first load, and
            // only group 5 gets the confirmation-deletion button back.
            if (GLOBAL.IsBelongsToUserGroup(cur_user.UserID, 5))
            {
                Button_DeleteConfirms.Visible = true;
            }

            // The page size comes from the global list setting and is converted on every first
            // load.
            GridView1.PageSize = Convert.ToInt32(GLOBAL.LIST_PAGESIZE);
            // GridView.Sort raises the Sorting event, so GridView1_Sorting and its ListFilter call
            // also run for this initial sort by ORDER_ID.
            GridView1.Sort("ORDER_ID", SortDirection.Ascending);
            if (GLOBAL.LIST_USERDEFINED_COLUMNS)
            {
                // On the first load the sort mode is applied only when user-defined columns are
                // enabled, but the else branch applies it on every postback.
                ListColumns1.SetSortMode(GridView1);

            }
        }
        else
        {
            ListColumns1.SetSortMode(GridView1);
        }

        // Runs on every request, after any first-load setup, so the total label, Label1 and export
        // button follow the current result count.
        ListFilter.HideWhenEmptyResult(GridView1, LabelTotal, Label1, Button_Export);
    }

    protected void Page_PreRender(object sender, EventArgs e)
    {
        // Button visibility is decided only on the first request and then kept through view state.
        if (!IsPostBack)
        {
            // Make archive button visible if this column was chosen and interface is not masked
            if (GLOBAL.LST_ObjectProperties_ORDERS.Exists(pr => pr.PROPERTYDEF_COLUMNNAME == "ORDER_ISARCHIVED") && !GLOBAL.IS_OBJECT_INTERFACE_MASKED(GLOBAL.ObjectsOf.Orders))
            {
                // When the archive column exists and the interface is unmasked, the final state is
                // To-archive hidden and From-archive shown, because the two lines below override
                // this combined assignment.
                Button_ToArchive.Visible = Button_FromArchive.Visible = true;
                Button_ToArchive.Visible = false;
                Button_FromArchive.Visible = true;
            }
            else
            {
                Button_ToArchive.Visible = false;
                Button_FromArchive.Visible = false;
            }

            // Make delete button visible if interface is not masked
            if (!GLOBAL.IS_OBJECT_INTERFACE_MASKED(GLOBAL.ObjectsOf.Orders))
            {
                // The delete button is only switched on here; when masked it keeps its markup
                // setting until the masked block below hides it.
                Button_Delete.Visible = true;
            }

            GridView1.Visible = true;
            // Binding happens after Page_Load has set the page size and sort, so the first page is
            // already in ORDER_ID order.
            GridView1.DataBind();

            // If interface is masked, hide buttons and first two columns
            if (GLOBAL.IS_OBJECT_INTERFACE_MASKED(GLOBAL.ObjectsOf.Orders))
            {
                // Columns are hidden after binding; column visibility still applies when the grid
                // renders.
                GridView1.Columns[0].Visible = false;
                GridView1.Columns[1].Visible = false;

                Button_Export.Visible = false;
                Button_ToArchive.Visible = false;
                Button_FromArchive.Visible = false;
                Button_Delete.Visible = false;
            }

            // Create simple grid view if interface is set to MOBILE
            if (GLOBAL.IsMobileMode())
            {
                // Walks backwards from the last column down to index 2, so the first two columns
                // survive; with 12 columns, indexes 11 to 2 are hidden.
                for (int i = GridView1.Columns.Count - 1; i >= 2; i--)
                {
                    if (GridView1.Columns[i].Visible)
                    {
                        GridView1.Columns[i].Visible = false;
                    }
                }
            }
        }
    }


    // Delete Ticket
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Counted only to tell whether anything was checked; a successful delete shows no message.
        int selecteditems = 0;
        foreach (GridViewRow Row in GridView1.Rows) //Iterating through the Rows of the Gridview
        {
            CheckBox CheckBoxCell = (CheckBox)Row.FindControl("chkSelect");

            if (CheckBoxCell.Checked) //Checking if checkbox is checked
            {
                selecteditems++;
                // Each checked row triggers its own Delete call with that row's key; DataKeys is
                // indexed by RowIndex on the current page, so checked rows on other pages are
                // never touched.
                ObjectDataSource1.DeleteParameters["ORDER_ID"].DefaultValue = GridView1.DataKeys[Row.RowIndex].Value.ToString();  
                ObjectDataSource1.Delete();
            }
        }

        if (selecteditems == 0)
        {
            LabelUpdate.Visible = true;
            LabelUpdate.Text = Convert.ToString(GetGlobalResourceObject("Resource", "NothingSelect"));
        }

        // Update total row count and pager
        ListFilter.InitializePager();
        // Runs whether or not anything was deleted, so the pager and total reflect the rows that
        // remain.
        ListFilter.UpdateTotalRows();
        ListFilter.ShowNoResultFound(GridView1, LabelTotal, Label1);
    }

    // Export to Excel
    protected void Button_Export_Click(object sender, EventArgs e)
    {
        // Exports the grid as it is currently bound and filtered.
        GLOBAL.ExportToExcel(sender, e, this.Page, GridView1);
    }

    // Grid Events
    protected void GridView1_Sorting(Object sender, GridViewSortEventArgs e)
    {
        // Every sort request, including the initial Sort in Page_Load, passes through ListFilter
        // before the grid re-sorts.
        ListFilter.FilterFieldsAreEmpty(GridView1, true);
    }

    // Sort ascending/descending
    protected void GridView1_RowCreated(Object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Sort images are applied only to data rows; header, footer and pager rows are
            // skipped.
            ListColumns1.SetSortImages(GridView1, e);
        }
    }


    protected void GridView1_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // For each cached property, the label ID and the data field share the name
            // TABLENAME_COLUMNNAME, so a property with table ORDER and column X fills control
            // ORDER_X from field ORDER_X.
            foreach (ObjectProperties lst in GLOBAL.LST_ObjectProperties_ORDER)
            {
                GLOBAL.SetValueToLabel(e.Row.FindControl(lst.PROPERTYDEF_TABLENAME + "_" + lst.PROPERTYDEF_COLUMNNAME), System.Convert.ToString(System.Web.UI.DataBinder.Eval(e.Row.DataItem, lst.PROPERTYDEF_TABLENAME + "_" + lst.PROPERTYDEF_COLUMNNAME)));
            }

            // The status is compared as text against the string form of the configured status IDs,
            // so the label must hold the plain numeric ID.
            Label LabelItemStatus = (Label)e.Row.FindControl("ITEMSTATUS_ID");
            // Highlight closed rows
            if (LabelItemStatus.Text == GLOBAL.ITEMSTATUS_CLOSED_ID.ToString())
            {
                // Closed rows are grey and normal weight, and every other status starts black and
                // bold; the in-stock check below can override this.
                e.Row.ForeColor = Color.Gray;
            }
            else
            {
                e.Row.ForeColor = Color.Black;
                e.Row.Font.Bold = true;
            }

            // Highlight row on hover
            e.Row.Attributes.Add("onmouseover", "this.style.backgroundColor='#bfffd5';this.style.cursor='hand';");
            // Mouse-out always resets the background to white, whatever colour the row had before.
            e.Row.Attributes.Add("onmouseout", "this.style.backgroundColor='#FFFFFF';");

            // Highlight stock rows
            // Get the checkbox
            CheckBox chkSelect = ((CheckBox)e.Row.FindControl("chkSelect"));

            // If it's in stock
            if (LabelItemStatus.Text == GLOBAL.ITEMSTATUS_INSTOCK_ID.ToString())
            {
                // Enable checkbox
                chkSelect.Enabled = true;

                // Make row green bold
                e.Row.ForeColor = Color.Green;
                // In-stock rows end green and bold, overriding the colour chosen above, and only
                // these rows get an enabled selection checkbox.
                e.Row.Font.Bold = true;
            }
            else
            {
                // Disable checkbox
                chkSelect.Enabled = false;
            }

        }


    }

    // Update Tickets
    protected void Button_SetAttributes_Click(object sender, EventArgs e)
    {
        // Changing attributes requires read-write access, while Page_Load only requires read-only
        // access.
        GLOBAL.CheckAttributes(this.Page, GLOBAL.RWAttributesMode.ReadWrite);

        LabelUpdate.Visible = true;
        // Counts checked rows; this count, not a figure returned by the procedure, is shown after
        // a successful update.
        int count = 0;

        List<SqlParameter> parameters = new List<SqlParameter>();
        System.Text.StringBuilder WHEREORDER_SET = new System.Text.StringBuilder();

        // With no admin users in the list, the admin option is forced off so an assignee parameter
        // is never sent without a selectable value.
        if (!(AdminList.Items.Count > 0))
        {
            CheckBox_Admin.Checked = false;
        }

        foreach (GridViewRow Row in GridView1.Rows) //Iterating through Rows of Gridview
        {
            CheckBox CheckBoxCell = (CheckBox)Row.FindControl("chkSelect");

            if (CheckBoxCell.Checked) //Checking if checkbox is checked
            {
                // The comma goes before every key except the first, so checked keys 5, 9 and 12
                // give "5,9,12".
                if (!string.IsNullOrEmpty(WHEREORDER_SET.ToString()))
                    WHEREORDER_SET.Append(",");

                WHEREORDER_SET.Append(GridView1.DataKeys[Row.RowIndex].Value.ToString());
                count++;
            }
        }

        if (CheckBox_Admin.Checked)
        {
            // Only ticked attributes become parameters, and attributes that are not ticked are
            // left out of the call entirely.
            parameters.Add(new SqlParameter("@ORDER_ADMIN_SET", AdminList.SelectedValue));

        }
        if (CheckBox_Status.Checked)
        {
            parameters.Add(new SqlParameter("@ORDER_ITEMSTATUS_SET", StatusList.SelectedValue));

        }
        if (CheckBox_Category.Checked)
        {
            parameters.Add(new SqlParameter("@ORDER_ITEMCATEGORY_SET", CategoryList.SelectedValue));

        }

        // Validation order is no rows checked first, then no attribute ticked, and the procedure
        // runs only when both pass.
        if (String.IsNullOrEmpty(WHEREORDER_SET.ToString()))
        {
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "NothingSelect")) + "</font>";
        }
        else if (!CheckBox_Admin.Checked && !CheckBox_Status.Checked && !CheckBox_Category.Checked)
        {
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "SelectAtLeastOne")) + "</font>";
        }
        else
        {
            int? Result;
            
            // The key list is added last, after any attribute parameters, as the set of orders to
            // update.
            parameters.Add(new SqlParameter("@WHERE_SET", WHEREORDER_SET.ToString()));

            GLOBAL.ExecStoredProcedureFunction("sp_UPD_ORDERS_ATTRS_BY_SET", out Result, parameters);

            // The procedure result codes are read as follows: 0 means success and shows the
            // checked-row count, and 2 means some order was not found.
            if (Result == 0) // 0 - OK
            {
                LabelUpdate.Text = Convert.ToString(GetGlobalResourceObject("Resource", "Update")) + ": " + count;
            }
            else if (Result == 2) // 2 - some order not found
            {
                LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "ErrorOrdersNotFound")) + "</font>";
            }
            else if ((Result > 1000) && (Result <= 1000 + GLOBAL.OrdersPropertiesCount())) // error resulted from  the recognizing conditions defined in stored procedure ;used for debug only
            {
                // Codes from 1001 up to 1000 plus the order property count are shown raw; with 5
                // properties, that range is 1001 to 1005.
                LabelUpdate.Text = "<font color='red'>Error: " + Result.ToString() + "</font>";
            }
            else
            {
                // Any other code is also shown raw as an error.
                LabelUpdate.Text = "<font color='red'>Error: " + Result.ToString() + "</font>";
            }

            // Update total row count and pager
            ListFilter.InitializePager();
            // The pager and total are refreshed only when the procedure ran; validation messages
            // leave the grid as it was.
            ListFilter.UpdateTotalRows();
            ListFilter.ShowNoResultFound(GridView1, LabelTotal, Label1);
        }
    }

    /// <summary>
    /// Sends the checked keys to the confirmation-deletion procedure; unlike the other bulk
    /// handlers, it does not refresh the pager or total afterward.
    /// </summary>
    protected void Button_DeleteConfirms_Click(object sender, EventArgs e)
    {
        int? Result;
        int count = 0;

        System.Text.StringBuilder WHEREORDER_SET = new System.Text.StringBuilder();

        foreach (GridViewRow Row in GridView1.Rows) //Iterating through Rows of Gridview
        {
            CheckBox CheckBoxCell = (CheckBox)Row.FindControl("chkSelect");

            if (CheckBoxCell.Checked) //Checking if checkbox is checked
            {
                if (!string.IsNullOrEmpty(WHEREORDER_SET.ToString()))
                    WHEREORDER_SET.Append(",");

                WHEREORDER_SET.Append(GridView1.DataKeys[Row.RowIndex].Value.ToString());
                count++;
            }
        }

        // When nothing is checked, the message text is set but LabelUpdate is not made visible
        // here, so it stays as it was before.
        if (String.IsNullOrEmpty(WHEREORDER_SET.ToString()))
        {
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "NothingSelect")) + "</font>";
        }
        else
        {
            // This overload takes a single parameter name and value instead of a parameter list.
            GLOBAL.ExecStoredProcedureFunction("sp_DEL_CONFIRM_ORDERS", out Result, "@WHERE_SET", WHEREORDER_SET.ToString());
            if (Result == 0)
            { LabelUpdate.Text = Convert.ToString(GetGlobalResourceObject("Resource", "Update")) + ": " + count; }
            else
            {
                LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "Error")) + "</font>";
            }
            LabelUpdate.Visible = true;
        }
    }

    /// <summary>
    /// Moves checked orders into the archive through one procedure call with the comma-joined key
    /// list; any non-zero result shows a generic error.
    /// </summary>
    protected void Button_ToArchive_Click(object sender, EventArgs e)
    {
        LabelUpdate.Visible = true;
        int? Result;
        int count = 0;

        System.Text.StringBuilder WHEREORDER_SET = new System.Text.StringBuilder();

        foreach (GridViewRow Row in GridView1.Rows) //Iterating through Rows of Gridview
        {
            // Get check boxes
            CheckBox CheckBoxCell = (CheckBox)Row.FindControl("chkSelect");

            // Find selected checkboxes and get their values
            if (CheckBoxCell.Checked)
            {
                if (!string.IsNullOrEmpty(WHEREORDER_SET.ToString()))
                    WHEREORDER_SET.Append(",");

                WHEREORDER_SET.Append(GridView1.DataKeys[Row.RowIndex].Value.ToString());
                count++;
            }
        }

        // Check if something has been selected
        if (String.IsNullOrEmpty(WHEREORDER_SET.ToString()))
        {
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "NothingSelect")) + "</font>";
        }
        else
        {
            // Result 0 shows the number of checked rows as the update count.
            GLOBAL.ExecStoredProcedureFunction("sp_UPD_TO_ARCHIVE_ORDERS", out Result, "@WHERE_SET", WHEREORDER_SET.ToString());

            //Check if ok
            if (Result == 0)
            {
                LabelUpdate.Text = Convert.ToString(GetGlobalResourceObject("Resource", "Update")) + ": " + count;
            }
            else
            {
                LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "Error")) + "</font>";
            }

            // Update total row count and pager
            ListFilter.InitializePager();
            ListFilter.UpdateTotalRows();
            ListFilter.ShowNoResultFound(GridView1, LabelTotal, Label1);
        }
    }

    /// <summary>
    /// Mirrors the to-archive handler but calls the restore procedure, with the same selection
    /// rules, messages and refresh.
    /// </summary>
    protected void Button_FromArchive_Click(object sender, EventArgs e)
    {
        LabelUpdate.Visible = true;
        int? Result;
        int count = 0;

        System.Text.StringBuilder WHEREORDER_SET = new System.Text.StringBuilder();

        foreach (GridViewRow Row in GridView1.Rows) //Iterating through Rows of Gridview
        {
            // Get check boxes
            CheckBox CheckBoxCell = (CheckBox)Row.FindControl("chkSelect");

            // Find selected checkboxes and get their values
            if (CheckBoxCell.Checked)
            {
                if (!string.IsNullOrEmpty(WHEREORDER_SET.ToString()))
                    WHEREORDER_SET.Append(",");

                WHEREORDER_SET.Append(GridView1.DataKeys[Row.RowIndex].Value.ToString());
                count++;
            }
        }

        // Check if something has been selected
        if (String.IsNullOrEmpty(WHEREORDER_SET.ToString()))
        {
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "NothingSelect")) + "</font>";
        }
        else
        {
            // Result 0 shows the number of checked rows as the update count.
            GLOBAL.ExecStoredProcedureFunction("sp_UPD_FROM_ARCHIVE_ORDERS", out Result, "@WHERE_SET", WHEREORDER_SET.ToString());

            // Check if ok
            if (Result == 0)
            {
                LabelUpdate.Text = Convert.ToString(GetGlobalResourceObject("Resource", "Update")) + ": " + count;
            }
            else
            {
                LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "Error")) + "</font>";
            }

            // Update total row count and pager
            ListFilter.InitializePager();
            ListFilter.UpdateTotalRows();
            ListFilter.ShowNoResultFound(GridView1, LabelTotal, Label1);
        }
    }

	// Stock
    protected void Button_Stock_Click(object sender, EventArgs e)
    {
        // Stocks exactly one order: the keys are still joined into a list, but only to count how
        // many rows were checked.
        int? Result;
        int OrderID = 0;

        System.Text.StringBuilder WHEREORDER_SET = new System.Text.StringBuilder();

        // Get checked boxes
        foreach (GridViewRow Row in GridView1.Rows) //Iterating through Rows of Gridview
        {
            CheckBox CheckBoxCell = (CheckBox)Row.FindControl("chkSelect");

            if (CheckBoxCell.Checked) //Checking if checkbox is checked
            {
                if (!string.IsNullOrEmpty(WHEREORDER_SET.ToString()))
                    WHEREORDER_SET.Append(",");

                WHEREORDER_SET.Append(GridView1.DataKeys[Row.RowIndex].Value.ToString());
                // Overwritten for each checked row, so it holds the last checked key; it is used
                // only when exactly one row is checked.
                OrderID = Convert.ToInt32(GridView1.DataKeys[Row.RowIndex].Value.ToString());
            }
        }

        // Check if something has been selected
        if (String.IsNullOrEmpty(WHEREORDER_SET.ToString()))
        {
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "NothingSelect")) + "</font>";
        }
        else if (WHEREORDER_SET.ToString().Split(',').Length > 1) // Only one order can be selected for stock
        {
            // The number of pieces after splitting on commas equals the number of checked rows, so
            // "7,9" gives 2 and is rejected.
            LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "MultiSelectError")) + "</font>";
        }
        else // Everything is ok
        {
            // Call stock procedure
            GLOBAL.ExecStoredProcedureFunction("sp_Stock_Order", out Result, "@ORDER_ID", OrderID);

            // Check if ok
            if (Result == 0)
            {
                // Success shows a fixed stock message without a count, since only one order is
                // processed.
                LabelUpdate.Text = Convert.ToString(GetGlobalResourceObject("Resource", "Stock"));
            }
            else
            {
                LabelUpdate.Text = "<font color='red'>" + Convert.ToString(GetGlobalResourceObject("Resource", "Error")) + "</font>";
            }
        }

        // Update total row count and pager
        ListFilter.InitializePager();
        // Unlike the other handlers, the pager and total are refreshed on every path, including
        // the validation messages.
        ListFilter.UpdateTotalRows();
        ListFilter.ShowNoResultFound(GridView1, LabelTotal, Label1);
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // Opens the order page with no order ID for creating a new order; this ends the current
        // response.
        Response.Redirect("OrderPage.aspx");
    }
}
