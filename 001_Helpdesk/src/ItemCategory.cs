/// <summary>
/// Lets a user whose session role passes CRoles.ValidateAccess list, add, edit and delete items in
/// one of seven tables picked from a drop-down. Each grid row's checkboxes are packed into one
/// entity-flag integer. Page_Load checks access first, then on the first request only sets paging,
/// column visibility and the table list. Inserts and updates go through GridView1_RowCommand, which
/// reads a row through GetEntityFlags and adds parameters to ObjectDataSource1, with the selected
/// drop-down value as the table name. Deletion walks every grid row, removes the checked ones
/// through GLOBAL.DeleteItems, then redirects back to the page.
/// </summary>
public class ItemCategory : BasePage, System.Web.SessionState.IRequiresSessionState {
    protected ASP.listheader_ascx ListHeader1;
    protected System.Web.UI.WebControls.DropDownList Types;
    protected System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected System.Web.UI.WebControls.GridView GridView1;
    protected System.Web.UI.WebControls.Button Button_Delete;
    protected System.Web.Profile.DefaultProfile Profile {
        get {
            return (System.Web.Profile.DefaultProfile)(object)this.Context.Profile;
        }
    }
    protected ASP.global_asax ApplicationInstance {
        get {
            return (ASP.global_asax)(object)this.Context.ApplicationInstance;
        }
    }
    protected void Page_Load(object sender, System.EventArgs e) {
        // Response.Redirect with one argument ends the response, so an unauthenticated user never
        // reaches the role check below.
        if (!User.Identity.IsAuthenticated) {
            Response.Redirect("LoginPage.aspx");
        }
        // The role ID is read from session through GLOBAL.GetObjectInt, and a failed check sends
        // the user to the default page.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 41, 0, 1)) {
            Response.Redirect("Default.aspx");
        }
        // Setup runs only on the first request; on postbacks the drop-down items come back from
        // view state, so adding them again would duplicate the seven entries.
        if (!IsPostBack) {
            ((System.Web.UI.WebControls.Label)(object)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(41);
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            // The delete button and column 0 use the same check with last argument 4, and column 1
            // uses 8, so a role can see some of these controls and not others.
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 41, 0, 4);
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 41, 0, 4);
            GridView1.Columns[1].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 41, 0, 8);
            // Populate the type combo box with 7 default values
            // The value corresponds to a table name
            System.Web.UI.WebControls.ListItem ListItem1 = new System.Web.UI.WebControls.ListItem();
            // Item order sets the default: Category is added first, so TItemCategory is the table
            // used until the user picks another entry.
            ListItem1.Text = Resources.Resource.Category;
            ListItem1.Value = "TItemCategory";
            Types.Items.Add(ListItem1);
            System.Web.UI.WebControls.ListItem ListItem2 = new System.Web.UI.WebControls.ListItem();
            ListItem2.Text = Resources.Resource.Channel;
            ListItem2.Value = "TItemChannel";
            Types.Items.Add(ListItem2);
            System.Web.UI.WebControls.ListItem ListItem3 = new System.Web.UI.WebControls.ListItem();
            ListItem3.Text = Resources.Resource.Impact;
            ListItem3.Value = "TItemImpact";
            Types.Items.Add(ListItem3);
            System.Web.UI.WebControls.ListItem ListItem4 = new System.Web.UI.WebControls.ListItem();
            ListItem4.Text = Resources.Resource.Priority;
            ListItem4.Value = "TItemPriority";
            Types.Items.Add(ListItem4);
            System.Web.UI.WebControls.ListItem ListItem5 = new System.Web.UI.WebControls.ListItem();
            ListItem5.Text = Resources.Resource.Status;
            ListItem5.Value = "TItemStatus";
            Types.Items.Add(ListItem5);
            System.Web.UI.WebControls.ListItem ListItem6 = new System.Web.UI.WebControls.ListItem();
            ListItem6.Text = Resources.Resource.Subject;
            ListItem6.Value = "TItemSubject";
            Types.Items.Add(ListItem6);
            System.Web.UI.WebControls.ListItem ListItem7 = new System.Web.UI.WebControls.ListItem();
            ListItem7.Text = Resources.Resource.Type;
            ListItem7.Value = "TItemType";
            Types.Items.Add(ListItem7);
        }
    }
    // Converts the 9 Datagrid checkboxes into a flag value
    public int GetEntityFlags(System.Web.UI.WebControls.GridViewRow row) {
        // Convert.ToInt32 turns each bool into 1 or 0, and every multiplier is a distinct power of
        // two, so each checkbox sets its own bit and OR acts like addition. Example: ticket and
        // customer checked give 1 | 8 = 9, and order alone gives 131072. Every named checkbox must
        // exist in the row passed in, the footer row included.
        int iFlags = 0;
        iFlags |= System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkTicket")).Checked);
        iFlags |= 4 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkJob")).Checked);
        iFlags |= 128 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkUser")).Checked);
        iFlags |= 8 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkCustomer")).Checked);
        iFlags |= 16 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkDownload")).Checked);
        iFlags |= 64 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkFaq")).Checked);
        iFlags |= 512 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkAnnouncement")).Checked);
        iFlags |= 131072 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkOrder")).Checked);
        iFlags |= 16384 * System.Convert.ToInt32(((System.Web.UI.WebControls.CheckBox)row.FindControl("chkComment")).Checked);
        return iFlags;
    }
    // There are 2 commands or buttons, Update and Insert
    protected void GridView1_RowCommand(object sender, System.Web.UI.WebControls.GridViewCommandEventArgs e) {
        string sCommand = e.CommandName;
        if (sCommand == "Update") {
            // CommandArgument carries the row's index within the current page, which selects the
            // row whose checkboxes are read.
            int id = System.Convert.ToInt32(e.CommandArgument);
            System.Web.UI.WebControls.GridViewRow gvrow = GridView1.Rows[id];
            // Only the flag parameter is added here; this handler makes no Update call.
            ObjectDataSource1.UpdateParameters.Add("ENTITYTYPE_FLAG", GetEntityFlags(gvrow).ToString());
        }
        if (sCommand == "Insert") {
            // The footer row holds the new item's text boxes and checkboxes.
            string sName = ((System.Web.UI.WebControls.TextBox)GridView1.FooterRow.FindControl("Name")).Text;
            string sDescription = ((System.Web.UI.WebControls.TextBox)GridView1.FooterRow.FindControl("Description")).Text;
            // The selected drop-down value, a table name such as TItemStatus, tells the insert
            // which table receives the new row.
            ObjectDataSource1.InsertParameters.Add("sTable", Types.SelectedValue);
            ObjectDataSource1.InsertParameters.Add("NAME", sName);
            ObjectDataSource1.InsertParameters.Add("DESCRIPTION", sDescription);
            ObjectDataSource1.InsertParameters.Add("ENTITYTYPE_FLAG", GetEntityFlags(GridView1.FooterRow).ToString());
            // Insert is called explicitly once all four parameters are in place.
            ObjectDataSource1.Insert();
        }
    }
    protected void GridView1_RowDataBound(object sender, System.Web.UI.WebControls.GridViewRowEventArgs e) {
        if (e.Row.RowType == System.Web.UI.WebControls.DataControlRowType.DataRow) {
            // Only data rows are handled, so header and footer rows need no chkSelect, but every
            // data row must contain one for the client-side ColorRow handler to be attached.
            System.Web.UI.WebControls.CheckBox CheckBox = (System.Web.UI.WebControls.CheckBox)e.Row.FindControl("chkSelect");
            CheckBox.Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    protected void Types_SelectedIndexChanged(object sender, System.EventArgs e) {
    }
    // Delete the selected items from the table chosen in the type combo box
    protected void Button_Delete_Click(object sender, System.EventArgs e) {
        // One has to examine every row to determine if it has been selected.
        for (int i = 0; i < GridView1.Rows.Count; i++) {
            // DataKeys is indexed in step with Rows, so position i gives the key of the same row,
            // and that key must parse as an integer.
            System.Web.UI.WebControls.GridViewRow row = GridView1.Rows[i];
            System.Web.UI.WebControls.CheckBox cb = (System.Web.UI.WebControls.CheckBox)row.FindControl("chkSelect");
            if (cb.Checked) {
                int Id = int.Parse(GridView1.DataKeys[i].Value.ToString());
                // Each checked row is deleted by its own call, from the table currently selected
                // in the drop-down.
                GLOBAL.DeleteItems(Types.SelectedValue, Id);
            }
        }
        // The postback deletes the items, then we show the updated list
        ViewState["Type"] = Types.SelectedValue;
        // The redirect starts a fresh request that is not a postback, so Page_Load rebuilds the
        // grid settings and the type list from scratch.
        Response.Redirect("ItemCategory.aspx");
    }
}
