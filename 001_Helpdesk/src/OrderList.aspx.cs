/*
 * Lists orders in a paged, sortable grid and acts on the rows whose checkboxes are ticked: delete,
 * turn into stock assets, clear confirmations, bulk-set admin, status or category, move in or out
 * of the archive, and export to a spreadsheet. Page_Load runs on every request to rebuild the
 * filter bar and column chooser and to reattach the filter click. The lists, title, button
 * visibility and sort order are set only on first load. Each bulk action walks GridView1.Rows and
 * DataKeys by the same index, writes to the database, then redirects so the grid is rebuilt from
 * fresh data.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;

public partial class OrderList : BasePage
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
		// Response.Redirect with one argument ends the request, so nothing below runs for an
		// anonymous visitor.
		if (!User.Identity.IsAuthenticated)
			Response.Redirect("LoginPage.aspx");

        // Entry check for the role kept in session. The number 15 is also passed to
        // GetSiteMapLabel for the title, and the last argument selects the right being checked (1
        // here, 2, 4, 8 and 512 below).
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, 1))
            Response.Redirect("Default.aspx");

        // The filter columns are added on every request, postbacks included, because controls
        // built in code are not kept between requests and must exist again before their events can
        // fire.
        ListFilter.AddColumn(Resources.Resource.Date, "ORDER_DATE", 0);
        ListFilter.AddColumn(Resources.Resource.DateShipped, "ORDER_DATESHIPPED", 0);
        ListFilter.AddColumn(Resources.Resource.Number, "ORDER_NUMBER", 1);
        ListFilter.AddColumn(Resources.Resource.Subject, "ORDER_SUBJECT", 2);
        ListFilter.AddColumn(Resources.Resource.Model, "ORDER_MODEL", 2);
        ListFilter.AddColumn(Resources.Resource.Quantity, "ORDER_QUANTITY", 2);
        ListFilter.AddColumn(Resources.Resource.Supplier, "ORDER_SUPPLIER", 2);
        ListFilter.AddColumn(Resources.Resource.Type, "TItemType", 3);
        ListFilter.AddColumn(Resources.Resource.Category, "TItemCategory", 3);
        ListFilter.AddColumn(Resources.Resource.Status, "TItemStatus", 3);
        ListFilter.AddColumn(Resources.Resource.Assigned_To, "ORDER_ADMIN_ID", 8);
        ListFilter.AddColumn(Resources.Resource.User, "ORDER_USER_ID", 9);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "ORDER_ORGUNIT_ID", 5);
        // The confirmation column is offered only when confirmations are enabled for 131072, the
        // same number passed to CreateControls, GetItemStatusList, GetCategoryList and the
        // TConfirm delete.
        if (GLOBAL.IsEnabledConfirmation(131072))
        {
            ListFilter.AddColumn(Resources.Resource.Confirmation, "TOrder", 6);
        }
        ListFilter.CreateControls(Master, this, "FilterOrder", 131072);
        // Handlers attached in code are not kept across requests, so the filter button is wired
        // again each time.
        ListFilter.m_buttonFilter.Click += new System.EventHandler(this.ButtonFilter_Click);

        // The grid and the column chooser are linked both ways on every request: the grid gets the
        // chooser's panel and the page type name, and the chooser gets the grid. The chooser is
        // shown only when the role passes the check with 51.
        GridView1.MyInit((System.Web.UI.WebControls.Panel)ListColumns1.FindControl("PanelControls"), this.Page.GetType().Name);
        ListColumns1.g = GridView1;
        ListColumns1.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 51, 0, 1);

        if (!IsPostBack)
        {
            // Read only on first load. A missing or zero Archive value lists current orders; any
            // positive value adds the archive suffix to the title and offers the restore button
            // instead of the archive one.
            int nArchive = GLOBAL.GetObjectInt(Request.QueryString["Archive"]);
            ObjectDataSource1.SelectParameters.Add("nArchive", TypeCode.Int32, nArchive.ToString());

            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(15);
            if (nArchive > 0)
            {
                Label t = ((Label)ListHeader1.FindControl("Title"));
                t.Text = t.Text + " - " + Resources.Resource.Archive;
            }
            // The archive buttons appear only when m_bBeta is set, and then at most one of them:
            // restore in the archive view, archive in the normal view, each behind its own check
            // with 60.
            if (GLOBAL.m_bBeta)
            {
                if (nArchive > 0)
                {
                    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 60, 0, 4))
                    {
                        Button_FromArchive.Visible = true;
                    }
                }
                else
                {
                    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 60, 0, 2))
                    {
                        Button_ToArchive.Visible = true;
                    }
                }
            }
            // Both delete buttons run the client script first, and the postback is cancelled when
            // it returns false.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            Button_DeleteConfirms.Attributes.Add("onclick", "return confirmmsg();");

            // Per-action checks on the same number 15: the select column and delete button need 4,
            // insert needs 2, and both update panels share the result for 8.
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, 4);
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, 4);
            PanelUpdate0.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, 8);
            PanelUpdate.Visible = PanelUpdate0.Visible;
            // When the role passes the check with 512, the stock button is hidden; otherwise it
            // keeps the visibility set in the markup.
            if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(System.Web.HttpContext.Current.Session["RoleID"]), 0, 15, 0, 512))
            {
                Button_Stock.Visible = false;
            }

            // Each drop-down gets an empty first entry with value "0", which
            // Button_SetAttributes_Click sends when that entry stays selected.
            AdminList.DataValueField = "USER_ID";
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataSource = GLOBAL.GetUserList(true);
            AdminList.DataBind();
            AdminList.Items.Insert(0, "");
            AdminList.Items[0].Value = "0";

            StatusList.DataValueField = "ITEMSTATUS_ID";
            StatusList.DataTextField = "ITEMSTATUS_NAME";
            StatusList.DataSource = GLOBAL.GetItemStatusList(131072);
            StatusList.DataBind();
            // HasItems2 runs before the empty entry is inserted, so it sees only the bound
            // statuses; categories keep the same order.
            GLOBAL.HasItems2(CheckBox_Status, StatusList);
            StatusList.Items.Insert(0, "");
            StatusList.Items[0].Value = "0";

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList(131072);
            CategoryList.DataBind();
            GLOBAL.HasItems2(CheckBox_Category, CategoryList);
            CategoryList.Items.Insert(0, "");
            CategoryList.Items[0].Value = "0";

            // When the current org unit equals m_nObjOrgUnitID, the admin and category checkboxes
            // get other labels. GridView1_RowDataBound renames the matching header cells for the
            // same org unit.
            if (GLOBAL.GetCurrentOrgUnit() == GLOBAL.m_nObjOrgUnitID)
            {
                CheckBox_Admin.Text = "Schvalovatel";
                CheckBox_Category.Text = "Způsob obj.";
            }

            // Restores the sort that GridView1_Sorting saved under this page's type name, then
            // adds the select-all and total helpers.
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TOrder");
        }
    }
    //-------------------------------------------------------------------------
    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // Stores the new sort under the page type name, which is the key LoadSortOrder reads on
        // first load, then rebinds.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }
    //-------------------------------------------------------------------------
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // GridView1.Rows holds only the rows of the current page, and DataKeys uses the same
        // index, so only ticked rows on the visible page are deleted.
        for (int i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow r = GridView1.Rows[i];
            bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
            if (bItemSelected == true)
            {
                int nOrderID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteOrder(nOrderID);
            }
        }
        // Redirecting to the bare page rebuilds the list from the database and drops any Archive
        // query value, so a delete made in the archive view returns to the normal list.
        Response.Redirect("OrderList.aspx");
    }
    //-------------------------------------------------------------------------
    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        // Runs as each row is built. When m_bKomercPoj is set, the header cells at positions 8 and
        // 9 are renamed.
        if (GLOBAL.m_bKomercPoj && e.Row.RowType == DataControlRowType.Header)
        {
            e.Row.Cells[8].Text = "Objekt";
            e.Row.Cells[9].Text = Resources.Resource.Type;
        }
        // Position 19 is hidden on every row type that has that many cells. The count check skips
        // rows with fewer cells, such as a pager row, where the index would throw.
        if (e.Row.Cells.Count > 19)
        {
            e.Row.Cells[19].Visible = false;
        }
        GLOBAL.AddMouseOnRow(e);
    }
    //------------------------------------------------------------------------------
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Header cells 6 and 13 are renamed only when m_bKomercPoj is set and the current org unit
        // equals m_nObjOrgUnitID, matching the checkbox labels set in Page_Load.
        if (e.Row.RowType == DataControlRowType.Header && GLOBAL.m_bKomercPoj && GLOBAL.GetCurrentOrgUnit() == GLOBAL.m_nObjOrgUnitID)
        {
            e.Row.Cells[6].Text = "ZPŮSOB OBJ.";
            e.Row.Cells[13].Text = "SCHVALOVATEL";
        }
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");

            // The status label's text picks the color of cell 2, and 238,238,238 is kept for any
            // other text. For example, "3" gives 156,60,90, both "2" and "12" give 80,112,240, and
            // "5" keeps the default. A row without that label is left uncolored.
            Label OrderStatus = (Label)e.Row.FindControl("ITEMSTATUS_ID");
            if (OrderStatus != null)
            {
                System.Drawing.Color c = System.Drawing.Color.FromArgb(238, 238, 238);
                switch (OrderStatus.Text)
                {
                    case "1":
                        c = System.Drawing.Color.FromArgb(146, 208, 80);
                        break;
                    case "10":
                        c = System.Drawing.Color.Brown;
                        break;
                    case "11":
                        c = System.Drawing.Color.Gray;
                        break;
                    case "12":
                        c = System.Drawing.Color.FromArgb(80, 112, 240);
                        break;
                    case "2":
                        c = System.Drawing.Color.FromArgb(80, 112, 240);
                        break;
                    case "3":
                        c = System.Drawing.Color.FromArgb(156, 60, 90);
                        break;
                    default: break;
                }
                e.Row.Cells[2].BackColor = c;
            }
        }
    }
    //-------------------------------------------------------------------------
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("OrderPage.aspx");
    }
    //-------------------------------------------------------------------------
    protected void Button_Stock_Click(object sender, EventArgs e)
    {
        // Converts each ticked order on the current page through OrderToStock, then reloads the
        // bare page.
        for (int i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow r = GridView1.Rows[i];
            bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
            if (bItemSelected == true)
            {
                int nOrderID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                OrderToStock(nOrderID);
            }
        }
        Response.Redirect("OrderList.aspx");
    }
    //-------------------------------------------------------------------------
    protected void OrderToStock(int nOrderID)
    {
        // Turns one order into stock. For each unit of ORDER_QUANTITY one asset is added, with the
        // order's model, supplier, number, price and dates copied into numbered attributes. The
        // order status is then set to 12, which GridView1_RowDataBound colors like status 2.
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            string s = "select * from TOrder where ORDER_ID = " + nOrderID.ToString();
            OleDbCommand cmd = new OleDbCommand(s, conn);
            OleDbDataReader r = cmd.ExecuteReader();
            while (r.Read() == true)
            {
                int nQuantity = GLOBAL.GetObjectInt(r["ORDER_QUANTITY"]);
                int nAssetType = GLOBAL.GetObjectInt(r["ORDER_ASSETTYPE_ID"]);
                // A quantity of 3 adds three assets with identical attributes. A zero or negative
                // quantity adds none, yet the status update below still runs.
                for (int i = 0; i < nQuantity; ++i)
                {
                    int nAsset = GLOBAL.AddAsset(nAssetType, 0, 0, 2);
                    GLOBAL.SetAttributeString(nAsset, 0, 16, GLOBAL.GetObjectString(r["ORDER_MODEL"]));
                    GLOBAL.SetAttributeString(nAsset, 0, 42, GLOBAL.GetObjectString(r["ORDER_SUPPLIER"]));
                    GLOBAL.SetAttributeString(nAsset, 0, 46, GLOBAL.GetObjectString(r["ORDER_NUMBER"]));
                    GLOBAL.SetAttributeNumber(nAsset, 0, 1, GLOBAL.GetObjectInt(r["ORDER_PRICE"]));
                    GLOBAL.SetAttributeDate(nAsset, 0, 47, Convert.ToDateTime(r["ORDER_DATE"]));
                    // The shipped date is skipped when it is null. A null ORDER_DATE makes
                    // Convert.ToDateTime throw, which leaves the assets added so far in place and
                    // skips the status update.
                    object odsh = r["ORDER_DATESHIPPED"];
                    if (odsh != DBNull.Value)
                        GLOBAL.SetAttributeDate(nAsset, 0, 48, Convert.ToDateTime(odsh));
                }
            }
            r.Close();
            GLOBAL.SqlExecute("update TOrder set ORDER_STATUS_ID = 12 where ORDER_ID = " + nOrderID.ToString());
        }
        catch (System.Exception ex)
        {
            // The error is shown in Label1 and logged. The caller's redirect then replaces the
            // page, so the message remains only in the log.
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
        // The connection is closed after the try block, whether or not an exception was caught.
        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }
    }
    //------------------------------------------------------------------------------
    protected void Button_DeleteConfirms_Click(object sender, EventArgs e)
    {
        // Removes the confirmation rows tied to each ticked order, matched by its id and entity
        // type 131072; the orders themselves stay.
        for (int i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow r = GridView1.Rows[i];
            bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
            if (bItemSelected == true)
            {
                int nOrderID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                GLOBAL.SqlExecute("delete from TConfirm where CONFIRM_ENTITY_ID = " + nOrderID.ToString() + " and CONFIRM_ENTITYTYPE_FLAG = " + (131072).ToString());
            }
        }
        Response.Redirect("OrderList.aspx");
    }
    //-------------------------------------------------------------------------
    protected void Button_SetAttributes_Click(object sender, EventArgs e)
    {
        // Builds the SET clause from the ticked checkboxes, joined by commas. For admin 7 and
        // status 2 with category unticked, it becomes " ORDER_ADMIN_ID = 7, ORDER_STATUS_ID = 2".
        string strExpression = "";

        if (CheckBox_Admin.Checked == true)
        {
            strExpression = strExpression + " ORDER_ADMIN_ID = " + GLOBAL.GetObjectInt(AdminList.SelectedValue).ToString();
        }
        if (CheckBox_Status.Checked == true)
        {
            if (strExpression.Length > 0)
                strExpression = strExpression + ",";
            strExpression = strExpression + " ORDER_STATUS_ID = " + GLOBAL.GetObjectInt(StatusList.SelectedValue).ToString();
        }
        if (CheckBox_Category.Checked == true)
        {
            if (strExpression.Length > 0)
                strExpression = strExpression + ",";
            strExpression = strExpression + " ORDER_CATEGORY_ID = " + GLOBAL.GetObjectInt(CategoryList.SelectedValue).ToString();
        }

        // With nothing ticked the string stays empty, so no order is updated and no redirect
        // happens.
        if (strExpression.Length > 0)
        {
            for (int i = 0; i < GridView1.Rows.Count; ++i)
            {
                GridViewRow r = GridView1.Rows[i];
                bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
                if (bItemSelected == true)
                {
                    int nOrderID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                    GLOBAL.SqlExecute("update TOrder set " + strExpression + " where ORDER_ID = " + nOrderID.ToString());
                }
            }
            Response.Redirect("OrderList.aspx");
        }
    }
    //-------------------------------------------------------------------------
    protected void Button_Export_Click(object sender, EventArgs e)
    {
        // A page size of 1,000,000 puts every filtered row on one page before export. The empty
        // VerifyRenderingInServerForm override at the end of the class lets the grid render
        // outside the form.
        GridView1.PageSize = 1000000;
        GridView1.DataBind();
        GridView1.GridLines = GridLines.Both;
        GridViewExportUtil.Export("Orders.xls", this.GridView1);
    }
    /// <summary>
    /// Sets bit 256 in ORDER_FLAGS of each ticked order. Coalesce treats a null flags value as 0,
    /// so such an order ends with 256.
    /// </summary>
    protected void Button_ToArchive_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow r = GridView1.Rows[i];
            bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
            if (bItemSelected == true)
            {
                int nOrderID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                GLOBAL.SqlExecute("update TOrder set ORDER_FLAGS = (coalesce(ORDER_FLAGS, 0) | 256) where ORDER_ID = " + nOrderID.ToString());
            }
        }
        // Redirecting to the current URL keeps the Archive query value, so the same view reloads.
        Response.Redirect(this.Context.Request.Url.ToString());
    }

    /// <summary>
    /// Clears bit 256 in ORDER_FLAGS of each ticked order by ANDing with its complement, which
    /// leaves the other bits as they were.
    /// </summary>
    protected void Button_FromArchive_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow r = GridView1.Rows[i];
            bool bItemSelected = ((CheckBox)r.FindControl("chkSelect")).Checked;
            if (bItemSelected == true)
            {
                int nOrderID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                GLOBAL.SqlExecute("update TOrder set ORDER_FLAGS = (ORDER_FLAGS & ~256) where ORDER_ID = " + nOrderID.ToString());
            }
        }
        Response.Redirect(this.Context.Request.Url.ToString());
    }

    //-----------------------------------------------------------------------------
    public override void VerifyRenderingInServerForm(Control control) { }
}
