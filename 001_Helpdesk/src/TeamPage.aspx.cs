/*
 * Lets an admin create or edit a team record and manage which users belong to it. On every request
 * Page_Load reads the team id from the query string into nID, builds the user filter and checks
 * role access. On the first request it also fills the form from TTeam. The button handlers run
 * after Page_Load, so they use that same nID to write TTeam and TTeamMember rows and then rebind
 * the member and non-member grids. An id of 0 means a new team, so the membership and comment tabs
 * stay hidden.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Profile;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;
using System.Web.SessionState;

public partial class TeamPage : BasePage, IRequiresSessionState
{
    /// <summary>
    /// Team id parsed from the query string on each request. The value 0 selects insert mode in
    /// Button_Save_Click.
    /// </summary>
    private int nID;

    /// <summary>
    /// Hides the base Profile with a typed cast of the same context profile.
    /// </summary>
    protected new DefaultProfile Profile
    {
        get
        {
            return (DefaultProfile)Context.Profile;
        }
    }

    /// <summary>
    /// Hides the base ApplicationInstance with a typed cast to the application class.
    /// </summary>
    protected new ASP.global_asax ApplicationInstance
    {
            get
            {
                    return (ASP.global_asax)Context.ApplicationInstance;
            }
    }

    /// <summary>
    /// Rebinds both grids so they pick up the current filter inputs.
    /// </summary>
    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView_Members.DataBind();
        GridView_NonMembers.DataBind();
    }

    /// <summary>
    /// Runs before any click handler, so nID and the filter controls are ready when those handlers
    /// execute.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!HttpContext.Current.User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
            return;
        }

        // Sends users whose session role fails the admin check to the default page.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, CRoles.ADMIN, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        string Id = Request.QueryString["ID"];

        // A missing ID gives Convert.ToInt32(null) = 0, which means a new team. A non-numeric ID
        // throws FormatException.
        nID = Convert.ToInt32(Id);

        // add the columns to the user filter
        ListFilter.AddColumn(Resources.Resource.Username, "USER_USERNAME", CListFilter2.TEXT);
        ListFilter.AddColumn(Resources.Resource.Firstname, "USER_NAME", CListFilter2.TEXT);
        ListFilter.AddColumn(Resources.Resource.Surname, "USER_SURNAME", CListFilter2.TEXT);
        ListFilter.AddColumn(Resources.Resource.Email, "USER_EMAIL", CListFilter2.TEXT);
        ListFilter.AddColumn(Resources.Resource.Role, "TRole", CListFilter2.COMBO);
        // The filter's controls must be created on every request, postbacks included, before its
        // button's Click handler is attached.
        ListFilter.CreateControls(Master, this, "FilterTeamUsers1", CListFilter2.FILTERTEAMMEMBERS);
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);

        if (!IsPostBack)
        {
            // The last access argument depends on the mode: ID=0 passes 2, and ID=5 passes 8.
            Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, CRoles.ADMIN, 0, (nID == 0) ? 2 : 8);

            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Team;

            OrgUnitList.DataValueField = "ORGUNIT_ID";
            OrgUnitList.DataTextField = "ORGUNIT_NAME";
            OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            OrgUnitList.DataBind();
            // Puts a blank first entry with value "0" ahead of the bound org units.
            OrgUnitList.Items.Insert(0, "");
            OrgUnitList.Items[0].Value = "0";

            // A new team has no members or comments yet, so those tabs are hidden and their
            // headers cleared.
            if (nID == 0)
            {
                TabPanelMembers.Visible = false;
                TabPanelMembers.HeaderText = "";

                TabPanelComments.Visible = false;
                TabPanelComments.HeaderText = "";

                // Set the default organizational unit to the user's organizational unit
                GLOBAL.SetCurrentDropDownListItem(OrgUnitList, Session["UserOrgUnit"]);
            }
            else
            {
                OleDbConnection connection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

                try
                {
                    connection.Open();

                    OleDbCommand command = new OleDbCommand("select * from TTeam where TEAM_ID = " + nID.ToString(), connection);

                    OleDbDataReader dataReader = command.ExecuteReader();
                    // Only the first matching row is read, because TEAM_ID selects one team.
                    if (dataReader.Read())
                    {
                        Name.Text = Convert.ToString(dataReader["TEAM_NAME"]);
                        Description.Text = Convert.ToString(dataReader["TEAM_DESCRIPTION"]);
                        Email.Text = Convert.ToString(dataReader["TEAM_EMAIL"]);

                        // set the current organisational unit
                        GLOBAL.SetCurrentDropDownListItem(OrgUnitList, GLOBAL.GetObjectInt(dataReader["TEAM_ORGUNIT_ID"]));
                    }
                    else
                    {
                        // An id with no matching row leaves the form empty and shows the not-found
                        // warning.
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }
                    dataReader.Close();

                    connection.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();

                    GLOBAL.LogMsg(Label1.Text);

                    // The close call above is skipped when an exception occurs, so the connection
                    // is closed here if it is still open.
                    if (connection.State == ConnectionState.Open)
                    {
                        connection.Close();
                    }
                }
            }
        }
    }

    /// <summary>
    /// Inserts a new team when nID is 0 and otherwise updates the existing row. TEAM_FLAGS starts
    /// at 0 on insert.
    /// </summary>
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        bool OK = false;

        OleDbConnection connection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
                connection.Open();

                OleDbCommand command = null;
                if (nID == 0)
                {
                    command = new OleDbCommand("insert into TTeam (TEAM_NAME, TEAM_DESCRIPTION, TEAM_EMAIL, TEAM_ORGUNIT_ID, TEAM_FLAGS) values(?,?,?,?,0)", connection);
                }
                else
                {
                    command = new OleDbCommand("update TTeam set TEAM_NAME=?, TEAM_DESCRIPTION=?, TEAM_EMAIL=?, TEAM_ORGUNIT_ID=? where TEAM_ID = " + nID.ToString(), connection);
                }

                // OleDb binds parameters by position, so these four Add calls must follow the
                // order of the ? placeholders in both statements.
                command.Parameters.Add("TEAM_NAME", OleDbType.VarChar, 256).Value = Name.Text;
                command.Parameters.Add("TEAM_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;
                command.Parameters.Add("TEAM_EMAIL", OleDbType.VarChar, 256).Value = Email.Text;

                // The selected org unit value arrives as a string and is converted to int. The
                // blank entry carries "0".
                command.Parameters.Add("TEAM_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(OrgUnitList.SelectedValue);
                command.ExecuteNonQuery();

                // OK becomes true only after ExecuteNonQuery succeeds, so a failed save keeps the
                // user on the page with the error shown.
                OK = true;
        }
        catch (Exception ex)
        {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                GLOBAL.LogMsg(Label1.Text);
        }

        if(connection.State == ConnectionState.Open) {
                connection.Close();
        }

        // Redirecting after the try block and the close means the redirect's request end is never
        // caught by the catch above.
        if(OK) {
                Response.Redirect("TeamList.aspx");
        }
    }

    /// <summary>
    /// Inserts one TTeamMember row for each checked non-member, all over a single connection.
    /// </summary>
    protected void Button_Add_Click(object sender, EventArgs e)
    {
        OleDbConnection connection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            connection.Open();

            int i;
            for (i = 0; i < GridView_NonMembers.Rows.Count; i++)
            {
                GridViewRow row = GridView_NonMembers.Rows[i];

                bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
                if (isChecked)
                {
                    // DataKeys[i] belongs to Rows[i], so each checked row's key is that user's id.
                    int nID2 = int.Parse(GridView_NonMembers.DataKeys[i].Value.ToString());

                    // The parameters fill team id, user id, current time and flags 0, in that
                    // order.
                    OleDbCommand command = new OleDbCommand("insert into TTeamMember (TEAMMEMBER_TEAm_ID, TEAMMEMBER_USER_ID, TEAMMEMBER_DATE, TEAMMEMBER_FLAGS) values(?,?,?,?)", connection);

                    command.Parameters.Add("TEAMMEMBER_TEAM_ID", OleDbType.Integer).Value = nID;
                    command.Parameters.Add("TEAMMEMBER_USER_ID", OleDbType.Integer).Value = nID2;
                    command.Parameters.Add("TEAMMEMBER_DATE", OleDbType.Date).Value = DateTime.Now;
                    command.Parameters.Add("TEAmMEMBER_FLAGS", OleDbType.Integer).Value = 0;

                    command.ExecuteNonQuery();
                }
            }

            connection.Close();

            // The grids are rebound after the inserts so the added users move from the non-member
            // grid to the member grid.
            GridView_Members.DataBind();
            GridView_NonMembers.DataBind();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);

            if (connection.State == ConnectionState.Open)
            {
                connection.Close();
            }
        }
    }

    /// <summary>
    /// Deletes the membership row for each checked member through GLOBAL.SqlExecute, one statement
    /// per user.
    /// </summary>
    protected void Button_Remove_Click(object sender, EventArgs e)
    {
        // remove the selected users from the team
        int i;
        for (i = 0; i < GridView_Members.Rows.Count; i++)
        {
            GridViewRow row = GridView_Members.Rows[i];

            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int nID2 = int.Parse(GridView_Members.DataKeys[i].Value.ToString());

                string SQL = "delete from TTeamMember where TEAMMEMBER_TEAM_ID = " + nID.ToString() + " and TEAMMEMBER_USER_ID = " + nID2.ToString();

                GLOBAL.SqlExecute(SQL);
            }
        }

        // Both grids are rebound so the removed users reappear among the non-members.
        GridView_Members.DataBind();
        GridView_NonMembers.DataBind();
    }

    /// <summary>
    /// Adds the client-side ColorRow handler to each data row's checkbox. Header and footer rows
    /// are skipped.
    /// </summary>
    protected void GridView_Members_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    /// <summary>
    /// Does the same as the member grid handler, for the non-member grid.
    /// </summary>
    protected void GridView_NonMembers_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    /// <summary>
    /// Applies the leader checkbox state to every member whose row checkbox is ticked.
    /// </summary>
    protected void CheckBox_Leader_CheckedChanged(object sender, EventArgs e)
    {
        int i;

        // Loop through each member and set or clear the leader flag on the selected ones
        for (i = 0; i < GridView_Members.Rows.Count; i++)
        {
            GridViewRow row = GridView_Members.Rows[i];

            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int nID2 = int.Parse(GridView_Members.DataKeys[i].Value.ToString());
                // Checked ORs bit 1 into the existing flags, so a value of 2 becomes 3.
                if (CheckBox_Leader.Checked == true)
                {
                    GLOBAL.SqlExecute("update TTeamMember set TEAMMEMBER_FLAGS = TEAMMEMBER_FLAGS | 1 where TEAMMEMBER_TEAM_ID = " + nID.ToString() + " and TEAMMEMBER_USER_ID = " + nID2.ToString()); 
                }
                else
                {
                    // Unchecked sets the whole flags value to 0, so 3 becomes 0 rather than 2.
                    GLOBAL.SqlExecute("update TTeamMember set TEAMMEMBER_FLAGS = 0 where TEAMMEMBER_TEAM_ID = " + nID.ToString() + " and TEAMMEMBER_USER_ID = " + nID2.ToString()); 
                }
            }
        }

        // Only the member grid is rebound, because membership itself does not change here.
        GridView_Members.DataBind();
    }
}
