/*
 * Edits one TRule row, chosen by the ID query-string value, where 0 means a new rule. Page_Load
 * checks login and role access and fills six dropdowns, each starting with a blank item valued
 * "0". For an existing rule it loads the row and unpacks two action bit masks into the
 * SourceAction and DestAction check lists. Button_Save_Click packs those lists back into masks,
 * inserts or updates the row, turns on logging for the source table and returns to RuleList.aspx.
 * The nID field, set early in every request, tells both click handlers whether the rule is new.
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

public partial class RulePage : BasePage, System.Web.SessionState.IRequiresSessionState
{
    /// <summary>
    /// A new page object handles each request, so this starts at 0 and is set from the query string
    /// in Page_Load, which runs before the button click handlers.
    /// </summary>
    int nID = 0;
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        string SourceData = Request.QueryString["ID"];
        // Convert.ToInt32 turns a missing ID (null) into 0, giving new-rule mode; a non-numeric ID
        // throws a FormatException.
        nID = Convert.ToInt32(SourceData);

        if (!IsPostBack)
        {
            // Saving needs access level 2 for a new rule and 8 for an existing one;
            // Button_Save_Click repeats this exact check.
            Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, nID == 0 ? 2 : 8);

            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Rule;

            // Add a confirmation popup box
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            // New rules default to active; loading an existing rule overwrites this from
            // RULE_FLAGS.
            Active.Checked = true;

            // Set up the lists
            TemplateList.DataValueField = "TEMPLATE_ID";
            TemplateList.DataTextField = "TEMPLATE_NAME";
            TemplateList.DataSource = GLOBAL.GetTemplateList();
            TemplateList.DataBind();
            // Insert(0, "") creates an item whose text and value are both empty, so the next line
            // sets its value to "0"; every list below follows the same pattern, so a blank choice
            // is saved as 0.
            TemplateList.Items.Insert(0, "");
            TemplateList.Items[0].Value = "0";

            SourceTableList.DataValueField = "LOGGINGTABLE_ID";
            SourceTableList.DataTextField = "LOGGINGTABLE_NAME";
            SourceTableList.DataSource = GLOBAL.GetMyDataSet("select * from TLoggingTable order by LOGGINGTABLE_NAME");
            SourceTableList.DataBind();
            SourceTableList.Items.Insert(0, "");
            SourceTableList.Items[0].Value = "0";

            DestinationTableList.DataValueField = "LOGGINGTABLE_ID";
            DestinationTableList.DataTextField = "LOGGINGTABLE_NAME";
            // Source and destination lists are bound to the same TLoggingTable query, so both
            // offer the same tables in name order.
            DestinationTableList.DataSource = GLOBAL.GetMyDataSet("select * from TLoggingTable order by LOGGINGTABLE_NAME");
            DestinationTableList.DataBind();
            DestinationTableList.Items.Insert(0, "");
            DestinationTableList.Items[0].Value = "0";

            OrgUnitList.DataValueField = "ORGUNIT_ID";
            OrgUnitList.DataTextField = "ORGUNIT_NAME";
            OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(0, 0);
            OrgUnitList.DataBind();
            OrgUnitList.Items.Insert(0, "");
            OrgUnitList.Items[0].Value = "0";

            UserList.DataValueField = "USER_ID";
            UserList.DataTextField = "USER_USERNAME";
            UserList.DataSource = GLOBAL.GetUserList(false);
            UserList.DataBind();
            UserList.Items.Insert(0, "");
            UserList.Items[0].Value = "0";

            TeamList.DataValueField = "TEAM_ID";
            TeamList.DataTextField = "TEAM_NAME";
            TeamList.DataSource = GLOBAL.GetTeams();
            TeamList.DataBind();
            TeamList.Items.Insert(0, "");
            TeamList.Items[0].Value = "0";

            // Defaults to "0" so a new rule saves 0 for RULE_SRC_COLUMNSUPDATED unless the box is
            // changed.
            SourceColumnsUpdated.Text = "0";

            if (nID != 0)
            {
                // Shown only when editing an existing rule.
                Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4);

                // Open database connection
                OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    objConnection.Open();

                    // Open a database record
                    OleDbCommand objCommand = new OleDbCommand("select * from TRule where RULE_ID = " + nID.ToString(), objConnection);
                    OleDbDataReader objReader = objCommand.ExecuteReader();

                    if (objReader.Read())
                    {
                        // Convert.ToBoolean gives true for any non-zero value; Save writes back
                        // only 1 or 0, so other bits of RULE_FLAGS are not kept.
                        Active.Checked = Convert.ToBoolean(objReader["RULE_FLAGS"]);
                        Name.Text = Convert.ToString(objReader["RULE_NAME"]);
                        Description.Text = Convert.ToString(objReader["RULE_DESCRIPTION"]);
                        // Dates go into text boxes through GLOBAL.GetObjectDate and come back
                        // through GLOBAL.MyParseDate in Save, so the two text formats have to
                        // agree.
                        Date.Text = GLOBAL.GetObjectDate(objReader["RULE_DATE"]);
                        StartDate.Text = GLOBAL.GetObjectDate(objReader["RULE_DATESTART"]);
                        EndDate.Text = GLOBAL.GetObjectDate(objReader["RULE_DATEEND"]);            
                        SourceColumnsUpdated.Text = Convert.ToString(objReader["RULE_SRC_COLUMNSUPDATED"]);
                        SourceSql.Text = Convert.ToString(objReader["RULE_SRC_SQL"]);
                        DestinationSql.Text = Convert.ToString(objReader["RULE_DEST_SQL"]);
                        GLOBAL.SetCurrentDropDownListItem2(UserList, GLOBAL.GetObjectInt(objReader["RULE_DEST_USER_ID"]), 128);
                        GLOBAL.SetCurrentDropDownListItem2(TeamList, GLOBAL.GetObjectInt(objReader["RULE_DEST_TEAM_ID"]), 4096);
                        GLOBAL.SetCurrentDropDownListItem(OrgUnitList, GLOBAL.GetObjectInt(objReader["RULE_DEST_ORGUNIT_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(SourceTableList, GLOBAL.GetObjectInt(objReader["RULE_SRC_TABLE_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(DestinationTableList, GLOBAL.GetObjectInt(objReader["RULE_DEST_TABLE_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(TemplateList, GLOBAL.GetObjectInt(objReader["RULE_TEMPLATE_ID"]));

                        // Each set bit selects one item: 0x1, 0x2 and 0x4 map to items 0, 1 and 2,
                        // so a stored 5 selects items 0 and 2. Items are only selected, never
                        // cleared, which relies on the list being freshly built on this first
                        // request.
                        int SrcFlags = Convert.ToInt32(objReader["RULE_SRC_ACTION_FLAGS"]);
                        if ((SrcFlags & 0x1) == 0x1) SourceAction.Items[0].Selected = true;
                        if ((SrcFlags & 0x2) == 0x2) SourceAction.Items[1].Selected = true;
                        if ((SrcFlags & 0x4) == 0x4) SourceAction.Items[2].Selected = true;

                        // The destination mask is not in bit order: items 0-2 use 0x1, 0x2, 0x4,
                        // items 3-5 use 0x10, 0x20, 0x40, item 6 uses 0x400 and items 7-9 use
                        // 0x80, 0x100, 0x200; 0x8 is not read. For example 0x410 selects items 3
                        // and 6. DestAction needs at least ten items, or the indexing throws into
                        // the catch below.
                        int DestFlags = Convert.ToInt32(objReader["RULE_DEST_ACTION_FLAGS"]);
                        if ((DestFlags & 0x1) == 0x1) DestAction.Items[0].Selected = true;
                        if ((DestFlags & 0x2) == 0x2) DestAction.Items[1].Selected = true;
                        if ((DestFlags & 0x4) == 0x4) DestAction.Items[2].Selected = true;
                        if ((DestFlags & 0x10) == 0x10) DestAction.Items[3].Selected = true;
                        if ((DestFlags & 0x20) == 0x20) DestAction.Items[4].Selected = true;
                        if ((DestFlags & 0x40) == 0x40) DestAction.Items[5].Selected = true;
                        if ((DestFlags & 0x400) == 0x400) DestAction.Items[6].Selected = true;
                        if ((DestFlags & 0x80) == 0x80) DestAction.Items[7].Selected = true;
                        if ((DestFlags & 0x100) == 0x100) DestAction.Items[8].Selected = true;
                        if ((DestFlags & 0x200) == 0x200) DestAction.Items[9].Selected = true;
                    }
                    else
                    {
                        // A missing row leaves the defaults in place and nID unchanged, so a later
                        // save runs an update against that id.
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }

                    // Close reader
                    objReader.Close();
                }
                catch (Exception ex)
                {
                    // The catch only shows and logs the message; the connection is closed after
                    // it.
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }

                // Closing here covers both the normal path and the catch.
                if (objConnection.State == System.Data.ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
    }
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        // nID was set by Page_Load earlier in this request, so the level chosen matches the one
        // that decided whether the button was shown.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, nID == 0 ? 2 : 8))
        {
            Response.Redirect("Default.aspx");
        }

        bool success = false;

        // Open database connection
        OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            // A new rule gets the current time as RULE_DATE; the update branch replaces it with
            // the date parsed from the Date box, so existing rules keep their shown date.
            object s_date = DateTime.Now;

            // Open database
            objConnection.Open();
            OleDbCommand objCommand = null;

            // Both statements bind 18 values by position in the same column order, so the
            // parameters added from RULE_DATE to RULE_FLAGS below must stay in that order; the
            // update's RULE_ID is appended as text rather than bound.
            if (nID == 0)
            {
                // Insert new record
                objCommand = new OleDbCommand("insert into TRule (RULE_DATE, RULE_DATESTART, RULE_DATEEND, RULE_NAME, RULE_DESCRIPTION,"
                    + " RULE_SRC_ACTION_FLAGS, RULE_SRC_TABLE_ID, RULE_SRC_COLUMNSUPDATED, RULE_SRC_SQL,"
                    + " RULE_DEST_ACTION_FLAGS, RULE_DEST_TABLE_ID, RULE_DEST_SQL, RULE_DEST_USER_ID, RULE_DEST_TEAM_ID, RULE_DEST_ORGUNIT_ID, RULE_TEMPLATE_ID,"
                    + " RULE_ORGUNIT_ID, RULE_FLAGS)"
                    + " values(?,?,?,?,?, ?,?,?,?, ?,?,?,?,?,?,?, ?,?)", objConnection);
            }
            else
            {
                // Update existing record
                objCommand = new OleDbCommand("update TRule set RULE_DATE=?, RULE_DATESTART=?, RULE_DATEEND=?, RULE_NAME=?, RULE_DESCRIPTION=?,"
                    + " RULE_SRC_ACTION_FLAGS=?, RULE_SRC_TABLE_ID=?, RULE_SRC_COLUMNSUPDATED=?, RULE_SRC_SQL=?,"
                    + " RULE_DEST_ACTION_FLAGS=?, RULE_DEST_TABLE_ID=?, RULE_DEST_SQL=?, RULE_DEST_USER_ID=?, RULE_DEST_TEAM_ID=?, RULE_DEST_ORGUNIT_ID=?, RULE_TEMPLATE_ID=?,"                    
                    + " RULE_ORGUNIT_ID=?, RULE_FLAGS=?  where RULE_ID = " + nID.ToString(), objConnection);

                s_date = GLOBAL.MyParseDate(Date.Text);
            }
            objCommand.Parameters.Add("RULE_DATE", OleDbType.Date).Value = s_date;
            objCommand.Parameters.Add("RULE_DATESTART", OleDbType.Date).Value = GLOBAL.MyParseDate(StartDate.Text);
            objCommand.Parameters.Add("RULE_DATEEND", OleDbType.Date).Value = GLOBAL.MyParseDate(EndDate.Text);
            objCommand.Parameters.Add("RULE_NAME", OleDbType.VarChar, 256).Value = Name.Text;
            objCommand.Parameters.Add("RULE_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;

            int SrcFlags = 0;
            // Uses the same bit per item that Page_Load reads: items 0 and 2 checked give 5.
            if(SourceAction.Items[0].Selected) SrcFlags |= 0x1;
            if(SourceAction.Items[1].Selected) SrcFlags |= 0x2;
            if(SourceAction.Items[2].Selected) SrcFlags |= 0x4;
            objCommand.Parameters.Add("RULE_SRC_ACTION_FLAGS", OleDbType.Integer).Value = SrcFlags;
            // This passes the raw SelectedValue string, "0" for the blank item, which the provider
            // converts for the Integer parameter; the lists further down go through
            // GLOBAL.GetObjectInt instead.
            objCommand.Parameters.Add("RULE_SRC_TABLE_ID", OleDbType.Integer).Value = SourceTableList.SelectedValue;
            objCommand.Parameters.Add("RULE_SRC_COLUMNSUPDATED", OleDbType.Integer).Value = GLOBAL.GetObjectInt(SourceColumnsUpdated.Text);
            objCommand.Parameters.Add("RULE_SRC_SQL", OleDbType.VarChar, 1000).Value = SourceSql.Text;

            int DestFlags = 0;
            // Uses the same out-of-order table as the load: item 6 is 0x400 and items 7-9 are 0x80
            // to 0x200, so checking items 3 and 6 gives 0x410.
            if(DestAction.Items[0].Selected) DestFlags |= 0x1;
            if(DestAction.Items[1].Selected) DestFlags |= 0x2;
            if(DestAction.Items[2].Selected) DestFlags |= 0x4;
            if(DestAction.Items[3].Selected) DestFlags |= 0x10;
            if(DestAction.Items[4].Selected) DestFlags |= 0x20;
            if(DestAction.Items[5].Selected) DestFlags |= 0x40;
            if(DestAction.Items[6].Selected) DestFlags |= 0x400;
            if(DestAction.Items[7].Selected) DestFlags |= 0x80;
            if(DestAction.Items[8].Selected) DestFlags |= 0x100;
            if(DestAction.Items[9].Selected) DestFlags |= 0x200;

            objCommand.Parameters.Add("RULE_DEST_ACTION_FLAGS", OleDbType.Integer).Value = DestFlags;            
            objCommand.Parameters.Add("RULE_DEST_TABLE_ID", OleDbType.Integer).Value = DestinationTableList.SelectedValue;
            objCommand.Parameters.Add("RULE_DEST_SQL", OleDbType.VarChar, 1000).Value = DestinationSql.Text;
            objCommand.Parameters.Add("RULE_DEST_USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(UserList.SelectedValue);
            objCommand.Parameters.Add("RULE_DEST_TEAM_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TeamList.SelectedValue);
            objCommand.Parameters.Add("RULE_DEST_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(OrgUnitList.SelectedValue);
            objCommand.Parameters.Add("RULE_TEMPLATE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TemplateList.SelectedValue);
            // The owning org unit is taken from the current one at save time, so an update also
            // rewrites RULE_ORGUNIT_ID.
            objCommand.Parameters.Add("RULE_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
            // Only 1 or 0 is written; Page_Load reads it back with Convert.ToBoolean.
            objCommand.Parameters.Add("RULE_FLAGS", OleDbType.Integer).Value = Active.Checked == false ? 0 : 1;

            // Execute command
            objCommand.ExecuteNonQuery();

            // success is already true, so an exception from TurnOnLogging is shown and logged, but
            // the redirect below still runs.
            success = true;

            // Turn on logging for the source table
            int logtable = GLOBAL.GetObjectInt(SourceTableList.SelectedValue);
            GLOBAL.TurnOnLogging(logtable);
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // Close database connection
        if (objConnection.State == ConnectionState.Open)
        {
            objConnection.Close();
        }

        // Continue to page
        if (success)
        {
            // Redirects only after a completed save; on error the form stays up with the message.
            Response.Redirect("RuleList.aspx");
        }
    }
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Delete needs access level 4 on object 52, the same level that shows the button.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4))
        {
            Response.Redirect("Default.aspx");
        }
        // nID is the ID query-string value read in Page_Load during this request.
        GLOBAL.DeleteRule(nID);
        Response.Redirect("RuleList.aspx");
    }
    protected void Button_ShowTemplate_Click(object sender, EventArgs e)
    {
        // Opens the template page for the chosen template; the blank item passes ID=0.
        Response.Redirect("TemplatePage.aspx?ID=" + TemplateList.SelectedValue.ToString());
    }
}
