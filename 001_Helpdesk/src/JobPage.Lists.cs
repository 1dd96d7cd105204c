/*
 * Loads the job form and builds the arguments for its procedures. BuildLists fills each drop-down
 * with a leading blank item of value 0, and it has to run before FillLabels, whose FillFromJob
 * selects items in those lists. FillLabels takes one source: the saved job that FormJobID finds,
 * else the parent job, else an e-mail. ProcedureParameters later reads the same controls back, so
 * whatever the form shows is what a save sends.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Text;
using System.Web;
using System.Web.UI.WebControls;

// The rest of JobPage (JobPage.aspx.cs): its lists, the form filled from the job (TJob), from the
// parent job of a new child job (JobList: ?ParentJobID=) or from an e-mail (EmailPage:
// ?CreateFromEmailID=), and the arguments of its procedures (functions of App_Data/schema.pgsql).
public partial class JobPage
{
    /// <summary>
    /// Access needs both the role's select right on the jobs section and ValidateSelf for the job's
    /// owner, which is read from JOB_USER_ID of the current job.
    /// </summary>
    protected bool ValidateViewTicket()
    {
        int nUserID = GLOBAL.SqlGetNumber("select JOB_USER_ID from TJob where JOB_ID = " + CurrentJobNumber.ToString());
        return CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, GLOBAL.SITEMAP_Jobs, 0, GLOBAL.ACCESS_SELECT)
            && GLOBAL.ValidateSelf(nUserID, GLOBAL.SITEMAP_Jobs, 0, GLOBAL.ET_Job, CurrentJobNumber);
    }

    /// <summary>
    /// The blank entry that FillList adds sits at index 0, so StatusList index 1 is the first real
    /// status. It is chosen only when at least one status exists.
    /// </summary>
    protected void BuildLists()
    {
        ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(GLOBAL.SITEMAP_Jobs);
        FillList(TypeList, GLOBAL.GetTypeList(GLOBAL.ET_Job), "ITEMTYPE_ID", "ITEMTYPE_NAME");
        FillList(PriorityList, GLOBAL.GetPriorityList(GLOBAL.ET_Job), "ITEMPRIORITY_ID", "ITEMPRIORITY_NAME");
        FillList(CategoryList, GLOBAL.GetCategoryList(GLOBAL.ET_Job), "ITEMCATEGORY_ID", "ITEMCATEGORY_NAME");
        FillList(StatusList, GLOBAL.GetItemStatusList(GLOBAL.ET_Job), "ITEMSTATUS_ID", "ITEMSTATUS_NAME");
        FillList(UserList, GLOBAL.GetUserList(false), "USER_ID", "USER_USERNAME");
        FillList(AdminList, GLOBAL.GetUserList(true), "USER_ID", "USER_USERNAME");
        FillList(TeamList, GLOBAL.GetTeams(), "TEAM_ID", "TEAM_NAME");
        if (StatusList.Items.Count > 1)
        {
            StatusList.SelectedIndex = 1;
        }
        // A new job defaults to the logged-in user; a loaded job's owner replaces this in
        // FillFromJob.
        GLOBAL.SetCurrentDropDownListItem(UserList, GLOBAL.GetObjectInt(Session["UserID"]));
    }

    /// <summary>
    /// Binds the source with the named value and text fields, then inserts a blank item of value 0
    /// at index 0, ahead of the bound rows. StringToInt later reads that 0 as no choice.
    /// </summary>
    private static void FillList(DropDownList list, object source, string sValueField, string sTextField)
    {
        list.Items.Clear();
        list.DataValueField = sValueField;
        list.DataTextField = sTextField;
        list.DataSource = source;
        list.DataBind();
        list.Items.Insert(0, new ListItem("", "0"));
    }

    // the saved job of the form, else the job of ?ID=
    private int FormJobID()
    {
        int nJobID;
        // The field holds "New Ticket" or nothing until a job is saved or loaded. Neither of these
        // parses, so only a positive id counts.
        if (int.TryParse(LabelHiddenFieldJobNumber.Value, out nJobID) && nJobID > 0)
        {
            return nJobID;
        }
        // Without a saved id, the job of the query string is used only when id is present; 0 means
        // a new job.
        return Request.QueryString["id"] != null ? CurrentJobNumber : 0;
    }

    /// <summary>
    /// Takes one source for the form, in this order: the saved or requested job, else the parent
    /// job, else an e-mail. With none of these, only the new-job defaults set below remain.
    /// </summary>
    protected void FillLabels()
    {
        int nJobID = FormJobID();
        if (nJobID > 0)
        {
            FillFromJob(nJobID, false);
            return;
        }

        // This text fails to parse in FormJobID, so later postbacks treat the form as unsaved
        // until FillFromJob writes a real id.
        LabelHiddenFieldJobNumber.Value = "New Ticket";
        // a job not yet saved has no comments (they show once it is opened by its ?ID=)
        TabPanelComments.Visible = false;
        TabPanelComments.HeaderText = "";
        if (Request.QueryString["ParentJobID"] != null)
        {
            // Without this parameter, ParentJobNumber keeps whatever value it already has.
            ParentJobNumber = StringToInt(Request.QueryString["ParentJobID"]);
        }
        if (ParentJobNumber > 0)
        {
            // a child job starts with its parent's customer, lists and subject
            FillFromJob(ParentJobNumber, true);
            return;
        }

        int nEmailID = StringToInt(Request.QueryString["CreateFromEmailID"]);
        if (nEmailID > 0)
        {
            OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            try
            {
                conn.Open();
                OleDbCommand cmd = new OleDbCommand("select A.EMAIL_SUBJECT, A.EMAIL_BODY, B.CUSTOMER_NAME from TEmail A left join TCustomer B on A.EMAIL_CUSTOMER_ID = B.CUSTOMER_ID where A.EMAIL_ID = ?", conn);
                // OleDb binds ? by position, so this single value fills the single placeholder.
                cmd.Parameters.AddWithValue("?", nEmailID);
                OleDbDataReader reader = cmd.ExecuteReader();
                if (reader.Read())
                {
                    // The subject fills both the name and the subject. The body is stored as bytes
                    // and decoded with Encoding.Default, the same encoding ProcedureParameters
                    // uses to write JOB_BODY.
                    Name.Text = Convert.ToString(reader["EMAIL_SUBJECT"]);
                    Subject.Text = Name.Text;
                    if (!GLOBAL.IsNull2(reader["EMAIL_BODY"]))
                    {
                        Body.Value = Encoding.Default.GetString((byte[])reader["EMAIL_BODY"]);
                    }
                    // With no matching customer, the left join gives DBNull, which
                    // Convert.ToString turns into an empty string, so SetCustomer skips the
                    // lookup.
                    SetCustomer(Convert.ToString(reader["CUSTOMER_NAME"]));
                }
                reader.Close();
            }
            finally
            {
                conn.Close();
            }
        }
    }

    /// <summary>
    /// With bAsParent true, only the name, subject, type, priority, category, team and customer are
    /// copied. The id, number, dates, status, users and body stay blank, so the child job is saved
    /// as a new job.
    /// </summary>
    private void FillFromJob(int nJobID, bool bAsParent)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select A.*, B.CUSTOMER_NAME, C.USER_USERNAME from TJob A left join TCustomer B on A.JOB_CUSTOMER_ID = B.CUSTOMER_ID left join TUser C on A.JOB_USER_ID = C.USER_ID where A.JOB_ID = ?", conn);
            cmd.Parameters.AddWithValue("?", nJobID);
            OleDbDataReader reader = cmd.ExecuteReader();
            if (reader.Read())
            {
                Name.Text = Convert.ToString(reader["JOB_NAME"]);
                Subject.Text = Convert.ToString(reader["JOB_SUBJECT"]);
                GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(reader["JOB_TYPE_ID"]));
                GLOBAL.SetCurrentDropDownListItem(PriorityList, GLOBAL.GetObjectInt(reader["JOB_PRIORITY_ID"]));
                GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(reader["JOB_CATEGORY_ID"]));
                GLOBAL.SetCurrentDropDownListItem(TeamList, GLOBAL.GetObjectInt(reader["JOB_TEAM_ID"]));
                SetCustomer(Convert.ToString(reader["CUSTOMER_NAME"]));
                if (!bAsParent)
                {
                    // Writing the id here is what makes FormJobID return this job on later
                    // postbacks, and so what makes ProcedureParameters pass it as @JOB_ID.
                    LabelHiddenFieldJobNumber.Value = nJobID.ToString();
                    Number.Text = Convert.ToString(reader["JOB_NUMBER"]);
                    Date.Text = GLOBAL.GetObjectDate(reader["JOB_DATE"]);
                    StartDate.Text = GLOBAL.GetObjectDate(reader["JOB_DATESTART"]);
                    EndDate.Text = GLOBAL.GetObjectDate(reader["JOB_DATEEND"]);
                    DateDue.Text = GLOBAL.GetObjectDate(reader["JOB_DATEDUE"]);
                    DateFinished.Text = GLOBAL.GetObjectDate(reader["JOB_DATEFINISHED"]);
                    GLOBAL.SetCurrentDropDownListItem(StatusList, GLOBAL.GetObjectInt(reader["JOB_STATUS_ID"]));
                    GLOBAL.SetCurrentDropDownListItem(UserList, GLOBAL.GetObjectInt(reader["JOB_USER_ID"]));
                    GLOBAL.SetCurrentDropDownListItem(AdminList, GLOBAL.GetObjectInt(reader["JOB_ADMIN_ID"]));
                    LabelLoggedByName.Text = Convert.ToString(reader["USER_USERNAME"]);
                    LabelCreated.Text = GLOBAL.GetObjectDate(reader["JOB_DATE"]);
                    if (!GLOBAL.IsNull2(reader["JOB_BODY"]))
                    {
                        Body.Value = Encoding.Default.GetString((byte[])reader["JOB_BODY"]);
                    }
                }
            }
            else
            {
                // A missing job shows the warning and leaves the form as BuildLists filled it.
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Warning_RecordNotFound;
            }
            reader.Close();
        }
        finally
        {
            conn.Close();
        }
    }

    /// <summary>
    /// Clears Session["CustomerID"] first so that a customer from an earlier load cannot remain. An
    /// empty name leaves it null, and when several rows match, the last one read wins.
    /// </summary>
    private void SetCustomer(string sCustomerName)
    {
        CustomerName.Text = sCustomerName;
        Session["CustomerID"] = null;
        if (sCustomerName.Length > 0 && OpenDataSet("spGetCustomerID", new DBparams("@CUSTOMER_NAME", SqlDbType.NVarChar, sCustomerName)))
        {
            while (CurrentDataReader.Read())
            {
                Session["CustomerID"] = StringToInt(CurrentDataReader["CUSTOMER_ID"]);
            }
            CloseDataSet();
        }
    }

    /// <summary>
    /// Returns an empty string when no customer has the id, because Convert.ToString maps a null
    /// scalar to an empty string.
    /// </summary>
    private string CustomerNameOf(int nCustomerID)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select CUSTOMER_NAME from TCustomer where CUSTOMER_ID = ?", conn);
            cmd.Parameters.AddWithValue("?", nCustomerID);
            return Convert.ToString(cmd.ExecuteScalar());
        }
        finally
        {
            conn.Close();
        }
    }

    protected void ShowSearches()
    {
        if (CustomerFilter.Text.Length > 0)
        {
            GridViewCustomers.DataBind();
        }
    }

    protected void ClearAdminIDControls()
    {
        AdminList.ClearSelection();
        // Index 0 is the blank entry that FillList adds, so the admin reads as 0, meaning none.
        AdminList.SelectedIndex = 0;
    }

    // the user the job is assigned to (TUser row); none chosen: the customer's own contact stays unassigned
    protected DataRow OverrideCurrentAdmin(int nCustomerID)
    {
        // The blank item gives 0, so with no admin chosen the method returns null before any query
        // runs. An id with no TUser row also returns null.
        int nAdminID = StringToInt(AdminList.SelectedValue);
        if (nAdminID == 0)
        {
            return null;
        }
        OleDbDataAdapter adapter = new OleDbDataAdapter("select * from TUser where USER_ID = " + nAdminID.ToString(), ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataTable table = new DataTable();
        adapter.Fill(table);
        return table.Rows.Count > 0 ? table.Rows[0] : null;
    }

    protected void BuildJobFillFromJobID()
    {
        // Stores the resolved id in CurrentJobNumber before FillLabels runs, so CurrentJobNumber
        // names the same job the form is filled from.
        CurrentJobNumber = FormJobID();
        FillLabels();
    }

    /// <summary>
    /// Any procedure name not listed here gets an empty list. The job id comes from FormJobID, so
    /// an unsaved form sends 0.
    /// </summary>
    protected override List<DBparams> ProcedureParameters(string sProcedure)
    {
        List<DBparams> list = new List<DBparams>();
        int nJobID = FormJobID();
        switch (sProcedure)
        {
            case "spGetCustomerID":
                list.Add(new DBparams("@CUSTOMER_NAME", SqlDbType.NVarChar, CustomerName.Text));
                break;
            case "spInsertJob":
            case "spUpdateJob":
                if (sProcedure == "spUpdateJob")
                {
                    // Only an update passes @JOB_ID; the rest of the list is the same for insert
                    // and update.
                    list.Add(new DBparams("@JOB_ID", SqlDbType.Int, nJobID));
                }
                list.Add(new DBparams("@JOB_NUMBER", SqlDbType.Int, GLOBAL.GetAutoNumber("TJob", GLOBAL.GetCurrentOrgUnit(), nJobID, Number.Text)));
                list.Add(new DBparams("@JOB_NAME", SqlDbType.NVarChar, Name.Text));
                list.Add(new DBparams("@JOB_SUBJECT", SqlDbType.NVarChar, Subject.Text));
                // The body is taken from HiddenBodyData, not from the editor, and encoded with
                // Encoding.Default to match how FillFromJob decodes JOB_BODY.
                list.Add(new DBparams("@JOB_BODY", SqlDbType.Image, Encoding.Default.GetBytes(HiddenBodyData.Value)));
                // Only the job date falls back to the current time when it is empty; the other
                // dates go to MyParseDate as typed.
                list.Add(new DBparams("@JOB_DATE", SqlDbType.DateTime, Date.Text.Length > 0 ? GLOBAL.MyParseDate(Date.Text) : DateTime.Now));
                list.Add(new DBparams("@JOB_DATESTART", SqlDbType.DateTime, GLOBAL.MyParseDate(StartDate.Text)));
                list.Add(new DBparams("@JOB_DATEEND", SqlDbType.DateTime, GLOBAL.MyParseDate(EndDate.Text)));
                list.Add(new DBparams("@JOB_DATEDUE", SqlDbType.DateTime, GLOBAL.MyParseDate(DateDue.Text)));
                list.Add(new DBparams("@JOB_DATEFINISHED", SqlDbType.DateTime, GLOBAL.MyParseDate(DateFinished.Text)));
                // Each list's blank item gives 0, so a list with nothing chosen is sent as 0.
                list.Add(new DBparams("@JOB_TYPE_ID", SqlDbType.Int, StringToInt(TypeList.SelectedValue)));
                list.Add(new DBparams("@JOB_PRIORITY_ID", SqlDbType.Int, StringToInt(PriorityList.SelectedValue)));
                list.Add(new DBparams("@JOB_CATEGORY_ID", SqlDbType.Int, StringToInt(CategoryList.SelectedValue)));
                list.Add(new DBparams("@JOB_STATUS_ID", SqlDbType.Int, StringToInt(StatusList.SelectedValue)));
                list.Add(new DBparams("@JOB_USER_ID", SqlDbType.Int, StringToInt(UserList.SelectedValue)));
                list.Add(new DBparams("@JOB_ADMIN_ID", SqlDbType.Int, StringToInt(AdminList.SelectedValue)));
                list.Add(new DBparams("@JOB_TEAM_ID", SqlDbType.Int, StringToInt(TeamList.SelectedValue)));
                // The customer is sent by name from the text box, not as Session["CustomerID"].
                list.Add(new DBparams("@CUSTOMER_NAME", SqlDbType.NVarChar, CustomerName.Text));
                list.Add(new DBparams("@JOB_ORGUNIT_ID", SqlDbType.Int, GLOBAL.GetCurrentOrgUnit()));
                break;
            case "spInsertParent":
                // Links the job being saved to ParentJobNumber, which FillLabels sets from
                // ?ParentJobID=.
                list.Add(new DBparams("@JOB_ID", SqlDbType.Int, nJobID));
                list.Add(new DBparams("@PARENT_ID", SqlDbType.Int, ParentJobNumber));
                break;
        }
        return list;
    }
}
