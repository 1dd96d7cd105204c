/*
 * Edits one helpdesk role. When the query string gives an ID, it loads that role's name and
 * description. On save, it inserts or updates the TRole row, then writes per-sitemap access flags
 * to TRoleAccess from the grid's checkboxes. The field nID is set from the query string on every
 * load and picks insert (0) or update; the save handler and both access helpers read it to key
 * their rows. After an insert, nID is replaced by the new role's ID before the grid loop, so the
 * access rows attach to the new role.
 */
using System;
using System.Data;
using System.Configuration;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.OleDb;

public partial class RolePage : BasePage
{
    /// <summary>
    /// Role being edited, where 0 means a new role. It is not kept between requests, so Page_Load
    /// sets it again on every postback before the click handler reads it.
    /// </summary>
    int nID;
    
    protected void Page_Load(object sender, EventArgs e)
    {
        //Redirect user to Login page if not already authenticated
        if (!User.Identity.IsAuthenticated)
        {
            // Response.Redirect ends the request here, so an unauthenticated user never reaches
            // the access check below.
            Response.Redirect("LoginPage.aspx");
        }

        // Requires select rights on the roles sitemap entry for the session's role; without them
        // the user is sent to the home page.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.SITEMAP_Roles, 0, GLOBAL.ACCESS_SELECT))
        {
            Response.Redirect("Default.aspx");
        }

        // Get Query String
        string IDString = Request.QueryString["ID"];
        // A missing ID gives null, which Convert.ToInt32 turns into 0, the new-role case.
        nID = Convert.ToInt32(IDString);

        // Runs only on first load, so postbacks keep the user's edits and checkbox states.
        if (!IsPostBack)
        {
            // checkboxes, check all
            GLOBAL.AddCheckAll2(GridView1, "chkSelect", "chkSelectAll");
            // Pairs each row checkbox column with its header check-all box.
            GLOBAL.AddCheckAll2(GridView1, "chkInsert", "chkInsertAll");
            GLOBAL.AddCheckAll2(GridView1, "chkUpdate", "chkUpdateAll");
            GLOBAL.AddCheckAll2(GridView1, "chkDelete", "chkDeleteAll");
            GLOBAL.AddCheckAll2(GridView1, "chkSelf", "chkSelfAll");
            
            // Read list header info and set header
            Label TitleControl = ((Label)ListHeader1.FindControl("Title"));
            TitleControl.Text = Resources.Resource.Role;

            // Update
            if (nID != 0)
            {
                // Get values of selected record and display
                OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    conn.Open();
                    string sqlString = @"select * from TRole where ROLE_ID = " + nID.ToString();
                    OleDbCommand sqlCommand = new OleDbCommand(sqlString, conn);
                    OleDbDataReader reader = sqlCommand.ExecuteReader();
                    // Only the first row is read. If no row matches, the fields stay empty and a
                    // warning is shown.
                    if (reader.Read())
                    {
                        // There should be only 1.
                        Name.Text = Convert.ToString(reader["ROLE_NAME"]);
                        Description.Text = Convert.ToString(reader["ROLE_DESCRIPTION"]);
                    }
                    else
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }

                    reader.Close();
                    conn.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    // The same text is shown to the user and written to the log.
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                    
                    if (conn.State == ConnectionState.Open)
                    {
                        conn.Close();
                    }
                }
            }
        }
    }
    
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbCommand sqlCommand;
        try
        {
            conn.Open();

            sqlCommand = null;

            // nID 0 inserts a new role; any other value updates the role with that ID.
            if (nID == 0)       // Insert
            {
                sqlCommand = new OleDbCommand(@"insert into TRole (ROLE_NAME, ROLE_DESCRIPTION) values(?,?)", conn);
            }
            else                // Update
            {
                sqlCommand = new OleDbCommand(@"update TRole set ROLE_NAME=?, ROLE_DESCRIPTION=? where ROLE_ID = " + nID.ToString(), conn);
            }
            // OleDb binds ? placeholders by position, so these Adds must stay in
            // name-then-description order to match both statements.
            sqlCommand.Parameters.Add("ROLE_NAME", OleDbType.VarChar, 256).Value = Name.Text;
            sqlCommand.Parameters.Add("ROLE_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;

            sqlCommand.ExecuteNonQuery();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);

            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
            // Stops before the access rows and the redirect, so the error message stays on the
            // page.
            return;
        }

        // Get ID of the newly created role.
        if (nID == 0)
        {
            // Runs on the still-open connection that did the insert, before it is closed. It also
            // makes the helpers below key their rows to the new role.
            nID = GLOBAL.GetLastInsertedItemID(conn, "TRole");
        }
        conn.Close();

        // RoleAccess
        int ii = 0;
        // Rows and DataKeys share the same index, so the key at ii is the sitemap ID of row ii.
        while (ii < GridView1.Rows.Count)
        {
            GridViewRow rowMain = GridView1.Rows[ii];
            int nSiteMapID = Int32.Parse(GridView1.DataKeys[ii].Value.ToString());
           
            int select = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkSelect")).Checked);
            int insert = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkInsert")).Checked);
            int update = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkUpdate")).Checked);
            int delete = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkDelete")).Checked);

            int self = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkSelf")).Checked);
            int team = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkTeam")).Checked);
            int department = Convert.ToInt32(((CheckBox)rowMain.FindControl("chkDepartment")).Checked);

            // A row with all four actions allowed and no self, team or department scope needs no
            // record, so its record is deleted. Any other combination is stored as bit flags.
            if (select == 0 || insert == 0 || update == 0 || delete == 0 || self > 0 || team > 0 || department > 0)    // if there's any restriction
            {
                // Bits are select 1, insert 2, delete 4, update 8, self 512, team 1024 and
                // department 2048. Example: select and update checked with self gives 1|8|512 =
                // 521.
                int nFlags = select == 0 ? 0 : 1;
                nFlags = nFlags | (insert == 0 ? 0 : 2);
                nFlags = nFlags | (delete == 0 ? 0 : 4);
                nFlags = nFlags | (update == 0 ? 0 : 8);

                nFlags = nFlags | (self == 0 ? 0 : 512);
                nFlags = nFlags | (team == 0 ? 0 : 1024);
                nFlags = nFlags | (department == 0 ? 0 : 2048);

                LimitSiteMapAccess(nSiteMapID, nFlags);
            }
            else
            {
                ResetSiteMapAccess(nSiteMapID);
            }

            ++ii;

        } // while

        // Reached after all rows are processed. A failure inside a helper does not stop the loop,
        // because each helper catches its own exceptions.
        Response.Redirect("RoleList.aspx");

    } // Button_Save_Click

    /// <summary>
    /// Upserts the flags for this role and sitemap entry: a count of matching rows chooses between
    /// insert and update. New rows get org unit 0.
    /// </summary>
    public void LimitSiteMapAccess(int nSiteMapID, int nFlags)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand sqlCommand;

            string sqlString = @"select count(*) from TRoleAccess where ROLEACCESS_ROLE_ID = " + nID.ToString() +
                " and ROLEACCESS_SITEMAP_ID = " + nSiteMapID.ToString();
            sqlCommand = new OleDbCommand(sqlString, conn);
            if (Convert.ToInt32(sqlCommand.ExecuteScalar()) == 0)
            {
                sqlCommand = new OleDbCommand(@"insert into TRoleAccess (ROLEACCESS_ROLE_ID, ROLEACCESS_SITEMAP_ID, ROLEACCESS_ORGUNIT_ID, ROLEACCESS_FLAGS) values(?,?,?,?)", conn);
                sqlCommand.Parameters.Add("ROLEACCESS_ROLE_ID", OleDbType.Integer).Value = nID;
                sqlCommand.Parameters.Add("ROLEACCESS_SITEMAP_ID", OleDbType.Integer).Value = nSiteMapID;
                sqlCommand.Parameters.Add("ROLEACCESS_ORGUNIT_ID", OleDbType.Integer).Value = 0;
                sqlCommand.Parameters.Add("ROLEACCESS_FLAGS", OleDbType.Integer).Value = nFlags;
            }
            else
            {
                // Placeholder order here is flags, sitemap, role, which the Add calls below
                // follow.
                sqlCommand = new OleDbCommand(@"update TRoleAccess set ROLEACCESS_FLAGS=? where ROLEACCESS_SITEMAP_ID=? and ROLEACCESS_ROLE_ID=?", conn);
                sqlCommand.Parameters.Add("ROLEACCESS_FLAGS", OleDbType.Integer).Value = nFlags;
                sqlCommand.Parameters.Add("ROLEACCESS_SITEMAP_ID", OleDbType.Integer).Value = nSiteMapID;
                sqlCommand.Parameters.Add("ROLEACCESS_ROLE_ID", OleDbType.Integer).Value = nID;
            }
            sqlCommand.ExecuteNonQuery();
            conn.Close();
        }
        catch (Exception ex)
        {
            // The error is kept only in a local, so the caller goes on to the next row.
            string strErr = ex.Message;
            
            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }

    /// <summary>
    /// Removes this role's record for the sitemap entry, which is how the all-allowed, unscoped
    /// state is saved. Deleting a record that does not exist changes nothing.
    /// </summary>
    public void ResetSiteMapAccess(int nSiteMapID)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            string sqlString = @"delete from TRoleAccess where ROLEACCESS_ROLE_ID = " + nID.ToString() +
                " and ROLEACCESS_SITEMAP_ID = " + nSiteMapID.ToString();
            OleDbCommand sqlCommand = new OleDbCommand(sqlString, conn);
            sqlCommand.ExecuteNonQuery();
            conn.Close();
        }
        catch (Exception ex)
        {
            string strErr = ex.Message;

            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }
}
