/*
 * Shows the edit form for one TDepartment row, chosen by the ID query-string value, where 0 means
 * a new department. On every request Page_Load checks sign-in and read rights, sets up the member
 * filter and wires its button. On the first request it also fills the org unit list and either
 * loads the stored fields or hides the tabs that need an existing department. The button handlers
 * then insert or update the department, or add, remove or flag TDepartmentMember rows for the
 * checked grid rows. Every handler reads nID, which Page_Load sets before postback events run.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Configuration;
using System.Net.Mail;

public class DepartmentPage : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;
    protected Label Label1;
    protected Label LabelName;
    protected TextBox Name;
    protected Label LabelDescription;
    protected TextBox Description;
    protected Label LabelEmail;
    protected TextBox Email;
    protected Label LabelNumber;
    protected TextBox Number;
    protected Label LabelOrgUnit;
    protected DropDownList OrgUnitList;
    protected Label Label;
    protected DropDownList LeaderList;
    protected AjaxControlToolkit.TabPanel TabPanelDepartment;
    protected ASP.listfilter_ascx ListFilter;
    protected ObjectDataSource ObjectDataSource1;
    protected Label LabelMembers;
    protected GridView GridView_Members;
    protected CheckBox CheckBox_Leader;
    protected Button Button_Add;
    protected Button Button_Remove;
    protected ObjectDataSource ObjectDataSource2;
    protected Label LabelUsers;
    protected GridView GridView_NonMembers;
    protected System.Web.UI.UpdatePanel UpdatePanel1;
    protected AjaxControlToolkit.TabPanel TabPanelMembers;
    protected ASP.comments_ascx Comments;
    protected AjaxControlToolkit.TabPanel TabPanelComments;
    protected AjaxControlToolkit.TabContainer TabContainer1;
    protected Button Button_Save;

    private int nID;

    /// <summary>
    /// Returns the request's profile cast to DefaultProfile.
    /// </summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            return (System.Web.Profile.DefaultProfile)this.Context.Profile;
        }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)this.Context.ApplicationInstance;
        }
    }

    /// <summary>
    /// Rebinding makes both member grids query their data sources again once the filter button is
    /// pressed.
    /// </summary>
    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView_Members.DataBind();
        GridView_NonMembers.DataBind();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // Users without read rights on this area are sent back to Default.aspx.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), CRoles.TYPE_ADMINISTRATION, CRoles.APPLICATION_ORGANISATION, CRoles.FIELD_USERS, CRoles.RIGHTS_READ))
        {
            Response.Redirect("Default.aspx");
        }

        string stringID = Request.QueryString["ID"];
        // Convert.ToInt32 yields 0 when ID is absent, which selects the new-department path.
        // Non-numeric text throws FormatException.
        nID = Convert.ToInt32(stringID);

        // This runs on every request, postbacks included, because an event subscription is not
        // kept between requests. The Click handler must be attached again before postback events
        // are raised.
        ListFilter.AddColumn(Resources.Resource.Username, "USER_USERNAME", COLUMNTYPE.TEXT);
        ListFilter.AddColumn(Resources.Resource.Firstname, "USER_NAME", COLUMNTYPE.TEXT);
        ListFilter.AddColumn(Resources.Resource.Surname, "USER_SURNAME", COLUMNTYPE.TEXT);
        ListFilter.AddColumn(Resources.Resource.Email, "USER_EMAIL", COLUMNTYPE.TEXT);
        ListFilter.AddColumn(Resources.Resource.Role, "TRole", COLUMNTYPE.COMMAND);

        ListFilter.CreateControls(Master, this, "FilterDepartmentUsers1", COLUMN_FLAGS.ARCHIVE);

        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);

        if (IsPostBack == false)
        {
            // An existing department needs write rights for Save to be visible, and a new one
            // needs create rights.
            Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), CRoles.TYPE_ADMINISTRATION, CRoles.APPLICATION_ORGANISATION, CRoles.FIELD_USERS, (nID != 0) ? CRoles.RIGHTS_WRITE : CRoles.RIGHTS_CREATE);

            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Department;

            OrgUnitList.DataValueField = "ORGUNIT_ID";
            OrgUnitList.DataTextField = "ORGUNIT_NAME";
            OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            OrgUnitList.DataBind();
            // A blank first entry with value "0" is added, so choosing no org unit saves
            // DEPARTMENT_ORGUNIT_ID as 0.
            OrgUnitList.Items.Insert(0, "");
            OrgUnitList.Items[0].Value = "0";

            // A new department has no members or comments yet, so both tabs are hidden and their
            // headers cleared.
            if (nID == 0)
            {
                TabPanelMembers.Visible = false;
                TabPanelMembers.HeaderText = "";
                TabPanelComments.Visible = false;
                TabPanelComments.HeaderText = "";

                GLOBAL.SetCurrentDropDownListItem(OrgUnitList, Session["UserOrgUnit"]);
            }
            else
            {
                OleDbConnection cn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

                try
                {
                    cn.Open();

                    OleDbCommand cm = new OleDbCommand("select * from TDepartment where DEPARTMENT_ID = " + nID.ToString(), cn);
                    OleDbDataReader dr = cm.ExecuteReader();

                    // If no row matches, a record-not-found warning is shown and the fields stay
                    // empty.
                    if (dr.Read() == true)
                    {
                        Name.Text = Convert.ToString(dr["DEPARTMENT_NAME"]);
                        Description.Text = Convert.ToString(dr["DEPARTMENT_DESCRIPTION"]);
                        Email.Text = Convert.ToString(dr["DEPARTMENT_EMAIL"]);
                        Number.Text = Convert.ToString(dr["DEPARTMENT_NUMBER"]);
                        GLOBAL.SetCurrentDropDownListItem(OrgUnitList, GLOBAL.GetObjectInt(dr["DEPARTMENT_ORGUNIT_ID"]));
                    }
                    else
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }

                    dr.Close();

                    cn.Close();
                }
                catch (Exception exc)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + exc.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);

                    // The try block closes the connection on success, so the catch closes it only
                    // when an exception left it open.
                    if (cn.State == ConnectionState.Open)
                    {
                        cn.Close();
                    }
                }
            }
        }
    }

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        bool bSuccess = false;

        OleDbConnection cn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            cn.Open();

            OleDbCommand cm = null;

            if (nID == 0)
            {
                // New rows always start with DEPARTMENT_FLAGS 0. The update statement does not
                // touch the flags.
                cm = new OleDbCommand("insert into TDepartment (DEPARTMENT_NAME, DEPARTMENT_DESCRIPTION, DEPARTMENT_EMAIL, DEPARTMENT_UID, DEPARTMENT_NUMBER, DEPARTMENT_ORGUNIT_ID, DEPARTMENT_FLAGS) values(?,?,?,?,?,?,0)", cn);
            }
            else
            {
                cm = new OleDbCommand("update TDepartment set DEPARTMENT_NAME=?, DEPARTMENT_DESCRIPTION=?, DEPARTMENT_EMAIL=?, DEPARTMENT_UID=?, DEPARTMENT_NUMBER=?, DEPARTMENT_ORGUNIT_ID=? where DEPARTMENT_ID = " + nID.ToString(), cn);
            }

            // OleDb binds parameters by position to the ? marks, not by name. The Add calls must
            // therefore follow the column order, which both statements share.
            cm.Parameters.Add("DEPARTMENT_NAME", OleDbType.VarChar, 256).Value = Name.Text;
            cm.Parameters.Add("DEPARTMENT_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;
            cm.Parameters.Add("DEPARTMENT_EMAIL", OleDbType.VarChar, 256).Value = Email.Text;
            cm.Parameters.Add("DEPARTMENT_UID", OleDbType.VarChar, 256).Value = "";
            cm.Parameters.Add("DEPARTMENT_NUMBER", OleDbType.VarChar, 256).Value = Number.Text;
            // SelectedValue is a string, such as "0" for the blank entry, and is converted to an
            // integer when the command runs.
            cm.Parameters.Add("DEPARTMENT_ORGUNIT_ID", OleDbType.Integer).Value = OrgUnitList.SelectedValue;

            cm.ExecuteNonQuery();

            bSuccess = true;
        }
        catch (Exception exc)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + exc.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        if (cn.State == ConnectionState.Open)
        {
            cn.Close();
        }

        // The redirect happens only after the connection is closed and only on success. After a
        // failure the page stays open and shows the error.
        if (bSuccess == true)
        {
            Response.Redirect("DepartmentList.aspx");
        }
    }

    protected void Button_Add_Click(object sender, EventArgs e)
    {
        OleDbConnection cn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            cn.Open();

            // Only rows on the grid's current page are visited, and DataKeys at the same index
            // gives the user ID. Each checked user gets one insert with the current time and flags
            // 0.
            for (int nRow = 0; nRow < GridView_NonMembers.Rows.Count; nRow++)
            {
                GridViewRow row = GridView_NonMembers.Rows[nRow];
                bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

                if (isChecked)
	            {
                    int nUserID = int.Parse(GridView_NonMembers.DataKeys[nRow].Value.ToString());

                    OleDbCommand cm = new OleDbCommand("insert into TDepartmentMember (DEPARTMENTMEMBER_DEPARTMENT_ID, DEPARTMENTMEMBER_USER_ID, DEPARTMENTMEMBER_DATE, DEPARTMENTMEMBER_FLAGS) values(?,?,?,?)", cn);

                    cm.Parameters.Add("DEPARTMENTMEMBER_DEPARTMENT_ID", OleDbType.Integer).Value = nID;
                    cm.Parameters.Add("DEPARTMENTMEMBER_USER_ID", OleDbType.Integer).Value = nUserID;
                    cm.Parameters.Add("DEPARTMENTMEMBER_DATE", OleDbType.Date).Value = DateTime.Now;
                    cm.Parameters.Add("DEPARTMENTMEMBER_FLAGS", OleDbType.Integer).Value = 0;

                    cm.ExecuteNonQuery();
                }
            }

            // Rebinding refreshes both lists after the inserts. The inserts share no transaction,
            // so rows added before an exception remain.
            GridView_Members.DataBind();
            GridView_NonMembers.DataBind();
        }
        catch (Exception exc)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + exc.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        if (cn.State == ConnectionState.Open)
        {
            cn.Close();
        }
    }

    protected void Button_Remove_Click(object sender, EventArgs e)
    {
        // Deletes go through GLOBAL.SqlExecute, one statement per checked member, and no
        // connection is opened here.
        for (int nRow = 0; nRow < GridView_Members.Rows.Count; nRow++)
        {
            GridViewRow row = GridView_Members.Rows[nRow];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

            if (isChecked)
            {
                int nUserID = int.Parse(GridView_Members.DataKeys[nRow].Value.ToString());

                GLOBAL.SqlExecute("delete from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID = " + nID.ToString() + " and DEPARTMENTMEMBER_USER_ID = " + nUserID.ToString());
            }
        }

        GridView_Members.DataBind();
        GridView_NonMembers.DataBind();
    }

    protected void GridView_Members_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Only data rows have the chkSelect box. Header and footer rows are skipped, and each box
        // calls the client-side ColorRow function when clicked.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void GridView_NonMembers_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    /// <summary>
    /// This runs for every member whose chkSelect box is checked. Checking the leader box ORs in
    /// bit 1 and keeps other bits, so flags 4 become 5. Unchecking it sets the whole value to 0, so
    /// flags 5 become 0.
    /// </summary>
    protected void CheckBox_Leader_CheckedChanged(object sender, EventArgs e)
    {
        for (int nRow = 0; nRow < GridView_Members.Rows.Count; nRow++)
        {
            GridViewRow row = GridView_Members.Rows[nRow];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

            if (isChecked)
            {
                int nUserID = int.Parse(GridView_Members.DataKeys[nRow].Value.ToString());
                
                if (CheckBox_Leader.Checked == true)
                {
                    GLOBAL.SqlExecute("update TDepartmentMember set DEPARTMENTMEMBER_FLAGS = DEPARTMENTMEMBER_FLAGS | 1 where DEPARTMENTMEMBER_DEPARTMENT_ID = " + nID.ToString() + " and DEPARTMENTMEMBER_USER_ID = " + nUserID.ToString());
                }
                else
                {
                    GLOBAL.SqlExecute("update TDepartmentMember set DEPARTMENTMEMBER_FLAGS = 0 where DEPARTMENTMEMBER_DEPARTMENT_ID = " + nID.ToString() + " and DEPARTMENTMEMBER_USER_ID = " + nUserID.ToString());
                }
            }
        }

        // Only the members grid is rebound, since the flag change touches members alone.
        GridView_Members.DataBind();
    }
}
