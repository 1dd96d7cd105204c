/*
 * Manages users in a filterable, sortable grid with bulk actions. Page_Load checks sign-in and
 * rights, registers the filter columns and column chooser on every request, and on first load sets
 * visibility by right, restores the saved sort, fills the role, org-unit and type lists and, in
 * browse mode, adds a script that hands the chosen user back to the opening window.
 * GridView1_DataBound decorates bound rows from two extra queries, and the click handlers act on
 * every ticked row and then redirect to UserList.aspx so the grid is rebuilt from the database.
 * Row positions in GridView1.DataKeys and fixed cell numbers tie these handlers to the grid's
 * column layout.
 */
using System;
using System.Configuration;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.OleDb;
using System.Security.Cryptography;

// Show all Users that can be managed

public class UserList : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;
    protected ASP.listcolumns_ascx ListColumns1;
    protected ASP.listfilter_ascx ListFilter;
    protected Label Label1;
    protected ObjectDataSource ObjectDataSource1;
    protected MyGridView.GridView GridView1;
    protected TextBox SelectedUsername;
    protected TextBox SelectedUserID;
    protected LinkButton Button_Close;
    protected Button Button_Insert;
    protected Button Button_Delete;
    protected Label LabelUpdate;
    protected ImageButton ImageExpandCollapse;
    protected Panel PanelUpdate0;
    protected Button Button_Activate;
    protected Button Button_Deactivate;
    protected CheckBox CheckBox_Role;
    protected DropDownList RoleList;
    protected CheckBox CheckBox_OrgUnit;
    protected DropDownList OrgUnitList;
    protected CheckBox CheckBox_Type;
    protected DropDownList TypeList;
    protected CheckBox CheckBox_Language;
    protected DropDownList Language;
    protected Button Button_SetAttributes;
    protected Panel PanelUpdate;
    protected AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;

    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)Context.Profile; }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)Context.ApplicationInstance; }
    }

    // Trigger search filter

    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        // Rebinding makes the grid show rows for the filter just submitted.
        GridView1.DataBind();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated) Response.Redirect("LoginPage.aspx");

        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.UserList, 0, (int)GLOBAL.enumRight.View))
            Response.Redirect("Default.aspx");

        // These columns and CreateControls run on every request, not only the first, because
        // dynamically created filter controls must exist again on each postback for the filter
        // button's Click to fire.
        ListFilter.AddColumn(Resources.Resource.Username, "USER_USERNAME", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Firstname, "USER_NAME", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Surname, "USER_SURNAME", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Number, "USER_NUMBER", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Email, "USER_EMAIL", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Department, "USER_DEPARTMENT", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Phone, "USER_PHONE", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Profession, "USER_PROFESSION", (int) GLOBAL.enumType.Text);
        ListFilter.AddColumn("[1] " + GLOBAL.mapUserItems[1], "USER_ITEM1", (int)GLOBAL.enumType.Text);
        ListFilter.AddColumn("[2] " + GLOBAL.mapUserItems[2], "USER_ITEM2", (int)GLOBAL.enumType.Text);
        ListFilter.AddColumn("[3] " + GLOBAL.mapUserItems[3], "USER_ITEM3", (int)GLOBAL.enumType.Text);
        ListFilter.AddColumn("[4] " + GLOBAL.mapUserItems[4], "USER_ITEM4", (int)GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Note, "USER_NOTE", (int)GLOBAL.enumType.Text);
        ListFilter.AddColumn(Resources.Resource.Type, "TItemType", (int) GLOBAL.enumType.Combo);
        ListFilter.AddColumn(Resources.Resource.DateDue, "USER_AWAYUNTIL_DATE", (int) GLOBAL.enumType.Date);
        ListFilter.AddColumn(Resources.Resource.Role, "TRole", (int) GLOBAL.enumType.Role);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "USER_ORGUNIT_ID", (int) GLOBAL.enumType.OrgUnit);
        ListFilter.CreateControls(Master, this, "FilterUser", (int) GLOBAL.enumItemType.User);
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);
            
        // Must initialize column panel here

        GridView1.MyInit((Panel) this.ListColumns1.FindControl("PanelControls"), this.Page.GetType().Name);
        // Gives the column chooser the grid whose columns it shows and hides.
        this.ListColumns1.g = GridView1;

        // The column chooser is shown only with View right on the user-update screen, and this is
        // evaluated on every request.
        ListColumns1.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.UserUpdate, 0, (int)GLOBAL.enumRight.View);


        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(GLOBAL.enumGUI.UserList);
            // The delete postback goes ahead only when confirmmsg() returns true, since returning
            // false from onclick cancels it.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            // PanelUpdate copies PanelUpdate0, so both bulk-edit panels need the list's Update
            // right.
            PanelUpdate0.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.UserList, 0, (int)GLOBAL.enumRight.Update);
            PanelUpdate.Visible = PanelUpdate0.Visible;
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.UserList, 0, (int)GLOBAL.enumRight.Insert);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.UserList, 0, (int)GLOBAL.enumRight.Delete);
            // The first grid column follows the Delete right, like the Delete button.
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.enumGUI.UserList, 0, (int)GLOBAL.enumRight.Delete);

            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);
            // Restores the sort that GridView1_Sorting saved under this page's type name.
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TUser");

            RoleList.DataValueField = "ROLE_ID";
            RoleList.DataTextField = "ROLE_NAME";
            RoleList.DataSource = GLOBAL.GetRoleList();
            RoleList.DataBind();
            // The blank entry is inserted after binding so it sits at index 0; its value "0" is
            // what Button_SetAttributes writes when nothing is picked.
            RoleList.Items.Insert(0, "");
            RoleList.Items[0].Value = "0";

            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetItemTypeList((int)GLOBAL.enumItemType.User);
            TypeList.DataBind();
            // Called before the blank entry is inserted, so it sees only the bound types.
            GLOBAL.HasItems2(this.CheckBox_Type, TypeList);
            TypeList.Items.Insert(0, "");
            TypeList.Items[0].Value = "0";

            OrgUnitList.DataValueField = "ORGUNIT_ID";
            OrgUnitList.DataTextField = "ORGUNIT_NAME";
            // The org units offered depend on the signed-in user's ID and org unit taken from
            // session.
            OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            OrgUnitList.DataBind();
            OrgUnitList.Items.Insert(0, "");
            OrgUnitList.Items[0].Value = "0";

            // Init javascript - browse is true if called from other form to select a user

            int iBrowse = GLOBAL.GetObjectInt(Request.QueryString["Browse"]);

            // Any positive Browse value, e.g. Browse=1, turns on picker mode; a missing value or 0
            // leaves the normal list.
            if (iBrowse > 0)
            {
                SelectedUserID.Visible = true;
                SelectedUsername.Visible = true;
                Button_Close.Visible = true;
                Button_Close.Attributes.Add("onClick", "Done()");
                ((TreeView)Master.FindControl("TreeView_Sitemap")).Visible = false;

                // The script finds the text boxes by client IDs built from the master's naming
                // containers, so renaming either box or the placeholder breaks getElementById;
                // Done() passes [id, name] to window.opener.update and then closes the window.
                string sFunc = @"<script>
          function Done()
		      {  									 
		        var SelectedUserID=document.getElementById('ctl00_ContentPlaceHolder1_SelectedUserID').value;
		        var SelectedUsername=document.getElementById('ctl00_ContentPlaceHolder1_SelectedUsername').value;
            var ret = new Array(SelectedUserID, SelectedUsername);
            window.opener.update(ret);        
		        window.close();  
		      }  
         </script>;";

                // Registered under key "done", so registering again on the same page adds the
                // block only once.
                ClientScript.RegisterClientScriptBlock(GetType(), "done", sFunc);
            }
        }
    }

    // On sorting event

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // Stores the expression and direction under this page's name so the next first load
        // restores them, then rebinds to show the new order.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }

    // Mark herself bold

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        // Mark herself bold

        int i;
        // Walks rows from last to first and stops at the first whose key equals the session
        // UserID, so at most one name cell, cell 2, is bolded.
        for (i = GridView1.Rows.Count - 1; i >= 0; i--)
        {
            GridViewRow row = GridView1.Rows[i];

            if (Convert.ToInt32(GridView1.DataKeys[i].Value) == GLOBAL.GetObjectInt(Session["UserID"]))
            {
                row.Cells[2].Font.Bold = true;
                break;
            }
        }

        // Mark color on number of hours last online

        OleDbConnection Conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            Conn.Open();
            // The DATEDIFF/GETDATE form is SQL Server syntax; for Oracle the expression is
            // replaced by the day difference times 24, rounded, so both return whole hours since
            // the last sign-on.
            string s = "select USER_ID, DATEDIFF(HH, USER_LASTON_DATE, GETDATE()) as HOURS from TUser where USER_LASTON_DATE is not null";
            if (GLOBAL.m_bOracle)
                s = s.Replace("DATEDIFF(HH, USER_LASTON_DATE, GETDATE())", "ROUND((SYSDATE - USER_LASTON_DATE) * 24, 0)");
            OleDbCommand Command = new OleDbCommand(s, Conn);
            OleDbDataReader Reader = Command.ExecuteReader();
            while (Reader.Read())
            {
                int iUserId = Convert.ToInt32(Reader["USER_ID"]);
                int iHours = Convert.ToInt32(Reader["HOURS"]);

                int i1;
                // Each reader row scans the grid for its user; users not on the current page are
                // skipped.
                for (i1 = GridView1.Rows.Count - 1; i1 >= 0; i1--)
                {
                    GridViewRow row = GridView1.Rows[i1];

                    if (Convert.ToInt32(GridView1.DataKeys[i1].Value) == iUserId)
                    {
                        // Users offline 24 hours or more keep the default colour; below that green
                        // drops 5 per hour, so 0 hours gives 255, 10 gives 205 and 23 gives 140.
                        if (iHours >= 24)
                            break;
                        // Cell 17 holds the last-online column, so inserting or removing a grid
                        // column before it moves the colour.
                        row.Cells[17].BackColor = System.Drawing.Color.FromArgb(0, 255 - (5 * iHours), 0);
                        break;
                    }
                }
            }
            Reader.Close();

        }
        catch (Exception exc)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + exc.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // Dim inactive users

        try
        {
            // Reuses the connection opened above; the condition is built by GLOBAL.MakeBitand from
            // USER_STATUS, the Active flag and 0, and each returned user's name cell turns grey.
            OleDbCommand Command = new OleDbCommand("select USER_ID from TUser where " + GLOBAL.MakeBitand("USER_STATUS", (int)GLOBAL.enumUser.Active, 0),
                                                    Conn);
            OleDbDataReader Reader = Command.ExecuteReader();
            while (Reader.Read())
            {
                int iUserId = Convert.ToInt32(Reader["USER_ID"]);

                int i1;
                // Unlike the loops above, this one does not break, so every row carrying the
                // returned key is greyed.
                for (i1 = 0; i1 < GridView1.Rows.Count; i1++)
                {
                    GridViewRow row = GridView1.Rows[i1];

                    if (Convert.ToInt32(GridView1.DataKeys[i1].Value) == iUserId)
                    {
                        row.Cells[2].ForeColor = System.Drawing.Color.FromArgb(128, 128, 128);
                    }
                }
            }
            Reader.Close();
        }
        catch (Exception exc)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + exc.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
        // A single close after both blocks covers every way they can end.
        if (Conn.State == System.Data.ConnectionState.Open) Conn.Close();
    }

    // Insert new user

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("UserPage.aspx");
    }


    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Delete all selected users

        int i;
        // GridView1.Rows holds only the current page, so ticks on other pages are never seen.
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];

            bool b = ((CheckBox)(row.FindControl("chkSelect"))).Checked;
            if (b)
            {
                int iKey = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteUser(iKey);
            }
        }
        // The redirect rebuilds the grid without the deleted users and clears all ticks.
        Response.Redirect("UserList.aspx");
    }
    // Paint rows if checked

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Only data rows get the ColorRow handler on their select box.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void Button_Activate_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];

            bool b = ((CheckBox)(row.FindControl("chkSelect"))).Checked;
            if (b)
            {
                int iKey = int.Parse(GridView1.DataKeys[i].Value.ToString());
                int iStatus = GLOBAL.SqlGetNumber("select USER_STATUS from TUser where USER_ID = " + iKey.ToString());
                // OR sets the Active flag and keeps every other status bit; each user is read and
                // written with two separate statements.
                iStatus = iStatus | (int)GLOBAL.enumUser.Active;
                GLOBAL.SqlExecute("update TUser set USER_STATUS = " + iStatus.ToString() + " where USER_ID = " + iKey.ToString());
            }
        }
        Response.Redirect("UserList.aspx");
    }

    protected void Button_Deactivate_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];

            bool b = ((CheckBox)(row.FindControl("chkSelect"))).Checked;
            if (b)
            {
                int iKey = int.Parse(GridView1.DataKeys[i].Value.ToString());
                int iStatus = GLOBAL.SqlGetNumber("select USER_STATUS from TUser where USER_ID = " + iKey.ToString());
                // AND with the complement clears only the Active bit and leaves the rest of
                // USER_STATUS as it was.
                iStatus = iStatus & ~(int)GLOBAL.enumUser.Active;
                GLOBAL.SqlExecute("update TUser set USER_STATUS = " + iStatus.ToString() + " where USER_ID = " + iKey.ToString());
            }
        }
        Response.Redirect("UserList.aspx");
    }

    // Set the chosen attributes on all selected users

    protected void Button_SetAttributes_Click(object sender, EventArgs e)
    {
        string s = "";

        // Builds the SET list from the ticked boxes, with a comma only between parts: role value 3
        // and type value 5 ticked give " USER_ROLE_ID = 3, USER_TYPE_ID = 5", and the blank list
        // entry writes 0.
        if (CheckBox_Role.Checked) s = s + " USER_ROLE_ID = " + GLOBAL.GetObjectInt(RoleList.SelectedValue).ToString();
        if (CheckBox_OrgUnit.Checked)
        {
            if (s.Length > 0) s = s + ",";
            s = s + " USER_ORGUNIT_ID = " + GLOBAL.GetObjectInt(OrgUnitList.SelectedValue).ToString();
        }
        if (CheckBox_Type.Checked)
        {
            if (s.Length > 0) s = s + ",";
            s = s + " USER_TYPE_ID = " + GLOBAL.GetObjectInt(TypeList.SelectedValue).ToString();
        }

        // UPDATE GRID

        int i;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];

            bool b = ((CheckBox)(row.FindControl("chkSelect"))).Checked;
            if (b)
            {
                int iKey = Convert.ToInt32(GridView1.DataKeys[i].Value);
                // With no column box ticked no SQL runs, yet Language can still be applied.
                if (s.Length > 0)
                    GLOBAL.SqlExecute("update TUser set " + s + " where USER_ID = " + iKey.ToString());
                if (CheckBox_Language.Checked)
                {
                    // Language goes into the user's settings store through UserSettings, not into
                    // a TUser column.
                    UserSettings u = new UserSettings(iKey);
                    u.Set("Language", Language.SelectedValue);
                }
            }
        }

        // Get updated data

        Response.Redirect("UserList.aspx");
    }

    // Insert sort links on the header of the user item columns

    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        // Header cells 10 to 13 get links that post Sort$USER_ITEMn to the grid, the same command
        // a sortable header sends, so a click raises GridView1_Sorting for that item column;
        // RowCreated runs on postbacks too, so the links are added again on every request.
        if (e.Row.RowType == DataControlRowType.Header)
        {
            HyperLink HyperLink1 = new HyperLink();
            HyperLink1.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0);
            // Captions come from GLOBAL.mapUserItems 1 to 4, the same labels the filter uses for
            // USER_ITEM1 to USER_ITEM4.
            HyperLink1.Text = GLOBAL.mapUserItems[1];
            HyperLink1.NavigateUrl = "javascript:__doPostBack('ctl00$ContentPlaceHolder1$GridView1','Sort$USER_ITEM1')";
            e.Row.Cells[10].Controls.Add(HyperLink1);

            HyperLink HyperLink2 = new HyperLink();
            HyperLink2.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0);
            HyperLink2.Text = GLOBAL.mapUserItems[2];
            HyperLink2.NavigateUrl = "javascript:__doPostBack('ctl00$ContentPlaceHolder1$GridView1','Sort$USER_ITEM2')";
            e.Row.Cells[11].Controls.Add(HyperLink2);

            HyperLink HyperLink3 = new HyperLink();
            HyperLink3.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0);
            HyperLink3.Text = GLOBAL.mapUserItems[3];
            HyperLink3.NavigateUrl = "javascript:__doPostBack('ctl00$ContentPlaceHolder1$GridView1','Sort$USER_ITEM3')";
            e.Row.Cells[12].Controls.Add(HyperLink3);

            HyperLink HyperLink4 = new HyperLink();
            HyperLink4.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0);
            HyperLink4.Text = GLOBAL.mapUserItems[4];
            HyperLink4.NavigateUrl = "javascript:__doPostBack('ctl00$ContentPlaceHolder1$GridView1','Sort$USER_ITEM4')";
            e.Row.Cells[13].Controls.Add(HyperLink4);
        }
    }
}
