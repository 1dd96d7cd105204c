/*
 * Lists helpdesk jobs in a master grid whose rows can expand into a nested grid of all jobs below
 * them, and applies bulk delete, child insert, attribute update and archive actions to checked
 * rows. Page_Load checks login and role access, adds the filter columns on every request, and on
 * the first request only adds the data-source parameters, shows buttons by permission and fills
 * the admin and status lists. As GridView1 binds each row, its RowDataBound handler calls MyBind,
 * which opens one connection and lets the recursive AddChild collect every descendant job into a
 * flat CJob list, sorted by JOB_ID, for that row's GridView2. AddChild reads its filter from the
 * session key "FilterJob", the same name passed to ListFilter.CreateControls. Each action handler
 * walks the grid rows, acts on the checked ones by data key and then redirects, so the page
 * reloads with fresh data.
 */
using System;
using System.Data;
using System.Configuration;
using System.Collections;
using System.Collections.Generic;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;
using System.Drawing;
using System.Drawing.Imaging;
using System.Web.Configuration;

/// <summary>
/// Holds one job row with its joined lookup names; AddChild fills it field by field from a data
/// reader and MyBind binds a list of them to GridView2, with dates kept as the strings
/// GLOBAL.GetObjectDate returns.
/// </summary>
public class CJob
{
    private int _JOB_ID;
    private int _JOB_NUMBER;
    private String _JOB_DATE;
    private String _ITEMTYPE_NAME;
    private String _ITEMCATEGORY_NAME;
    private String _ITEMPRIORITY_NAME;
    private String _JOB_NAME;
    private String _JOB_SUBJECT;
    private String _JOB_DATESTART;
    private String _JOB_DATEEND;
    private String _JOB_DATEDUE;
    private String _JOB_DATEFINISHED;
    /// <summary>
    /// Hours past the due date as computed in the query; only values above zero colour the row red,
    /// e.g. a job due 30 hours ago holds 30.
    /// </summary>
    private int _OVERDUE;
    private int _ITEMSTATUS_ID;
    private String _ITEMSTATUS_NAME;
    private int _USER_ID;
    private String _USER_USERNAME;
    private int _ADMIN_ID;
    private String _ADMIN_USERNAME;
    private int _TEAM_ID;
    private String _TEAM_NAME;
    /// <summary>
    /// JOB_ID of one child of this job as picked by the CHILD_ID subquery; AddChild only descends
    /// into jobs where this is above zero.
    /// </summary>
    private int _CHILD_ID;
    private int _JOB_ORGUNIT_ID;

    public CJob()
    {
    }

    public int JOB_ID
    {
        get { return _JOB_ID; }
        set { _JOB_ID = value;}
    }

    public int JOB_NUMBER
    {
        get { return _JOB_NUMBER; }
        set { _JOB_NUMBER = value; }
    }

    public String JOB_DATE
    {
        get { return _JOB_DATE; }
        set { _JOB_DATE = value; }
    }

    public String ITEMCATEGORY_NAME
    {
        get { return _ITEMCATEGORY_NAME; }
        set { _ITEMCATEGORY_NAME = value; }
    }

    public String ITEMTYPE_NAME
    {
        get { return _ITEMTYPE_NAME; }
        set { _ITEMTYPE_NAME = value; }
    }

    public String ITEMPRIORITY_NAME
    {
        get { return _ITEMPRIORITY_NAME; }
        set { _ITEMPRIORITY_NAME = value; }
    }

    public int OVERDUE
    {
        get { return _OVERDUE; }
        set { _OVERDUE = value; }
    }

    public int ITEMSTATUS_ID
    {
        get { return _ITEMSTATUS_ID; }
        set { _ITEMSTATUS_ID = value; }
    }

    public String ITEMSTATUS_NAME
    {
        get { return _ITEMSTATUS_NAME; }
        set { _ITEMSTATUS_NAME = value; }
    }

    public String JOB_NAME
    {
        get { return _JOB_NAME; ; }
        set { _JOB_NAME = value; }
    }

    public String JOB_SUBJECT
    {
        get { return _JOB_SUBJECT; }
        set { _JOB_SUBJECT = value; }
    }

    public String JOB_DATESTART
    {
        get { return _JOB_DATESTART; }
        set { _JOB_DATESTART = value; }
    }

    public String JOB_DATEEND
    {
        get { return _JOB_DATEEND; }
        set { _JOB_DATEEND = value; }
    }

    public String JOB_DATEDUE
    {
        get { return _JOB_DATEDUE; }
        set { _JOB_DATEDUE = value; }
    }

    public String JOB_DATEFINISHED
    {
        get { return _JOB_DATEFINISHED; }
        set { _JOB_DATEFINISHED = value; }
    }
    public String USER_USERNAME
    {
        get { return _USER_USERNAME; }
        set { _USER_USERNAME = value; }
    }

    public int USER_ID
    {
        get { return _USER_ID; }
        set { _USER_ID = value; }
    }

    public int ADMIN_ID
    {
        get { return _ADMIN_ID; }
        set { _ADMIN_ID = value; }
    }

    public String ADMIN_USERNAME
    {
        get { return _ADMIN_USERNAME; }
        set { _ADMIN_USERNAME = value; }
    }

    public int TEAM_ID
    {
        get { return _TEAM_ID; }
        set { _TEAM_ID = value; }
    }

    public String TEAM_NAME
    {
        get { return _TEAM_NAME; }
        set { _TEAM_NAME = value; }
    }

    public int CHILD_ID
    {
        get { return _CHILD_ID; }
        set { _CHILD_ID = value; }
    }

    public int JOB_ORGUNIT_ID
    {
        get { return _JOB_ORGUNIT_ID; }
        set { _JOB_ORGUNIT_ID = value; }
    }
};

/// <summary>
/// Orders jobs by ascending JOB_ID; MyBind re-sorts the list that AddChild fills level by level, so
/// the nested grid shows all descendants in id order rather than grouped under their parents.
/// </summary>
public class JobComparer: IComparer<CJob>
{
    public int Compare(CJob x, CJob y)
    {
        return (x.JOB_ID).CompareTo(y.JOB_ID);
    }
}

public partial class JobList : BasePage
{

    /// <summary>
    /// Rebinding runs the data-source select again so the grid reflects the filter just applied;
    /// Page_Load attaches this handler to the filter button.
    /// </summary>
    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView1.DataBind();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect with one argument ends the response, so nothing below runs for an
        // anonymous user.
        if(!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // Area 14 is checked with flag 1 to view; the same area is checked below with flags 2, 4
        // and 8 for insert, delete and the update panels.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 14, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }
		
        // Filter columns are added on every request, postbacks included, because dynamically
        // created controls must exist again on each request for their events, such as the filter
        // button's Click, to fire.
        ListFilter.AddColumn(Resources.Resource.Date, "JOB_DATE", 0);
        ListFilter.AddColumn(Resources.Resource.DateStart, "JOB_DATESTART", 0);
        ListFilter.AddColumn(Resources.Resource.DateEnd, "JOB_DATEEND", 0);
        ListFilter.AddColumn(Resources.Resource.DateDue, "JOB_DATEDUE", 0);
        ListFilter.AddColumn(Resources.Resource.DateFinished, "JOB_DATEFINISHED", 0);
        ListFilter.AddColumn(Resources.Resource.Number, "JOB_NUMBER", 2);
        ListFilter.AddColumn(Resources.Resource.Name, "JOB_NAME", 2);
        ListFilter.AddColumn(Resources.Resource.Subject, "JOB_SUBJECT", 2);
        ListFilter.AddColumn(Resources.Resource.Type, "TItemType", 3);
        ListFilter.AddColumn(Resources.Resource.Status, "TItemStatus", 3);
        ListFilter.AddColumn(Resources.Resource.Category, "TItemCategory", 3);
        ListFilter.AddColumn(Resources.Resource.Priority, "TItemPriority", 3);
        ListFilter.AddColumn(Resources.Resource.Assigned_To, "JOB_ADMIN_ID", 8);
        ListFilter.AddColumn(Resources.Resource.User, "JOB_USER_ID", 9);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "JOB_ORGUNIT_ID", 5);
        // The confirmation filter column is added only when GLOBAL.IsEnabledConfirmation(4)
        // returns true.
        if (GLOBAL.IsEnabledConfirmation(4))
        {
            ListFilter.AddColumn(Resources.Resource.Confirmation, "TJob", 6);
        }
        ListFilter.CreateControls(this.Master, this, "FilterJob", 4);
        // Event handlers on dynamic controls are not kept between requests, so the Click handler
        // is attached again here after CreateControls has built the button.
        ListFilter.m_buttonFilter.Click += ButtonFilter_Click;

        GridView1.MyInit((Panel)ListColumns1.FindControl("PanelControls"), this.Page.GetType().Name);
        ListColumns1.g = GridView1;
        // The column chooser is shown only with access area 51 and flag 1.
        ListColumns1.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 51, 0, 1);

        if (!IsPostBack)
        {
            // Runs on the first request only; on postbacks the controls keep the state set in this
            // block.
            ObjectDataSource1.SelectParameters.Add(new Parameter("nID", TypeCode.Int32, "0"));
            ObjectDataSource1.SelectParameters.Add(new Parameter("nEntityTypeID", TypeCode.Int32, "0"));
            // A positive Archive query value switches to the archive view, e.g. ?Archive=1 appends
            // the archive label to the title and decides which archive button may appear.
            int nArchive = GLOBAL.GetObjectInt(Request.QueryString["Archive"]);
            ObjectDataSource1.SelectParameters.Add(new Parameter("nArchive", TypeCode.Int32, nArchive.ToString()));

            Label TitleX = (Label)ListHeader1.FindControl("Title");
            TitleX.Text = GLOBAL.GetSiteMapLabel(14);
            if (nArchive > 0)
            {
                TitleX.Text += " - " + Resources.Resource.Archive;
            }

            // Archive buttons appear only when GLOBAL.m_bBeta is set, and then only the one
            // matching the current view: from-archive with flag 4, to-archive with flag 2.
            if (GLOBAL.m_bBeta) //BETA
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
            
            // The client confirm returns false when the user cancels, which stops the delete
            // postback.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            GridView1.PageSize = CSettings.GetNumber("PageSize");

            GLOBAL.MakeColumnsUpper(GridView1);

            /* permissions */
            PanelUpdate0.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 14, 0, 8);
            // Both update panels share the flag 8 check made on PanelUpdate0.
            PanelUpdate.Visible = PanelUpdate0.Visible;
            /* permissions */
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 14, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 14, 0, 4);
            // Column 1 follows the same delete permission as the delete button.
            GridView1.Columns[1].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 14, 0, 4);
            /* permissions */

            AdminList.DataValueField = "USER_ID";
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataSource = GLOBAL.GetUserList(true);
            AdminList.DataBind();
            // The blank first entry carries value "0", so setting attributes with it selected
            // writes JOB_ADMIN_ID = 0.
            AdminList.Items.Insert(0, "");
            AdminList.Items[0].Value = "0";

            StatusList.DataValueField = "ITEMSTATUS_ID";
            StatusList.DataTextField = "ITEMSTATUS_NAME";
            StatusList.DataSource = GLOBAL.GetItemStatusList(4);
            StatusList.DataBind();
            // HasItems2 is called before the blank entry is inserted, so it only sees the real
            // statuses.
            GLOBAL.HasItems2(CheckBox_Status, StatusList);
            StatusList.Items.Insert(0, "");
            StatusList.Items[0].Value = "0";
            // Index 0 is the blank entry, so this preselects the first real status.
            StatusList.SelectedIndex = 1;

            // Sort order is loaded under the page type name, the same key GridView1_Sorting saves
            // under.
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TJob");
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The new sort is stored before rebinding so later requests restore it through
        // LoadSortOrder.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }

    /// <summary>
    /// The sender is whichever nested grid raised the delete, so the key is read from that grid's
    /// own DataKeys; the redirect then rebuilds the whole list.
    /// </summary>
    protected void GridView2_RowDeleting(object sender, GridViewDeleteEventArgs e)
    {
        GridView GridView2 = (GridView)sender;
        int nID = System.Convert.ToInt32(GridView2.DataKeys[e.RowIndex].Value);
        GLOBAL.DeleteJob(nID);
        Response.Redirect("JobList.aspx");
    }

    /// <summary>
    /// Queries the direct children of nParentID, appends them to jobs, then recurses into each one
    /// that has a child, returning the total added over all levels. Example: parent 5 has children
    /// 7 and 8, and 8 has child 12; the first call adds 7 and 8 (count 2), recurses for 8 to add
    /// 12, and returns 3.
    /// </summary>
    protected int AddChild(int nParentID, OleDbConnection conn, List<CJob> jobs)
    {
        int count = 0;
        List<int> nChildren = new List<int>();

        // The WHERE text is built in order: the session filter, the org-unit condition, the parent
        // condition, then GetSelfQuery with a template whose %u placeholders go with the session
        // UserID, with AppendFilter called between the parts.
        String Filter = GLOBAL.GetObjectString(HttpContext.Current.Session["FilterJob"]);
        GLOBAL.AppendFilter(ref Filter);
        Filter += GLOBAL.GetOrgUnitQuery(GLOBAL.GetCurrentOrgUnit(), "JOB", false, false);
        GLOBAL.AppendFilter(ref Filter);
        Filter += " JOB_PARENT_ID = " + nParentID.ToString();
        GLOBAL.GetSelfQuery(ref Filter, "JOB_USER_ID", "JOB_USER_ID = %u or JOB_ADMIN_ID = %u", GLOBAL.GetObjectInt(HttpContext.Current.Session["UserID"]), 14, 4);

        // The subquery yields one child JOB_ID per row, or null when there is none; TOP is SQL
        // Server syntax, so Oracle limits with ROWNUM.
        String select1 = "(select top 1 JOB_ID from TJob where JOB_PARENT_ID = A.JOB_ID)";
        if (GLOBAL.m_bOracle)
        {
            select1 = "(select JOB_ID from TJob where JOB_PARENT_ID = A.JOB_ID and ROWNUM <= 1)";
        }

        // SQL Server counts whole hours from the due date to now; Oracle date subtraction gives
        // days, so it is multiplied by 24 and rounded, e.g. 1.5 days overdue gives 36.
        String select2 = " DATEDIFF(HH, JOB_DATEDUE, GETDATE()) as OVERDUE ";
        if (GLOBAL.m_bOracle)
        {
            select2 = select2.Replace("DATEDIFF(HH, JOB_DATEDUE, GETDATE())", 
                "ROUND((SYSDATE - JOB_DATEDUE) * 24, 0)");
        }

        // LEFT JOINs keep jobs whose lookups are missing, and within each level rows come newest
        // first by JOB_DATE.
        String query = "select A.*, F.ITEMTYPE_NAME, G.ITEMSTATUS_ID, G.ITEMSTATUS_NAME, " +
            "H.ITEMPRIORITY_NAME, I.ITEMCATEGORY_NAME, D.USER_ID, D.USER_USERNAME, E.USER_ID as ADMIN_ID, E.USER_USERNAME as ADMIN_USERNAME, " +
            "K.TEAM_ID, K.TEAM_NAME, " +
            select1 + " as CHILD_ID, " +
            select2 +
            " from TJob A LEFT JOIN TCustomer B ON A.JOB_CUSTOMER_ID = B.CUSTOMER_ID " +
            "LEFT JOIN TUser D ON A.JOB_USER_ID = D.USER_ID " +
            "LEFT JOIN TUser E ON A.JOB_ADMIN_ID = E.USER_ID " +
            "LEFT JOIN TItemType F ON A.JOB_TYPE_ID = F.ITEMTYPE_ID " +
            "LEFT JOIN TItemStatus G ON A.JOB_STATUS_ID = G.ITEMSTATUS_ID " +
            "LEFT JOIN TItemPriority H ON A.JOB_PRIORITY_ID = H.ITEMPRIORITY_ID " +
            "LEFT JOIN TItemCategory I ON A.JOB_CATEGORY_ID = I.ITEMCATEGORY_ID " +
            "LEFT JOIN TTeam K ON A.JOB_TEAM_ID = K.TEAM_ID " +
            Filter +
            " order by JOB_DATE desc";

        // Runs on the connection MyBind opened; AddChild never opens or closes it.
        OleDbCommand command = new OleDbCommand(query, conn);
        OleDbDataReader reader = command.ExecuteReader();

        while (reader.Read())
        {
            count++;
            CJob job = new CJob();
            // JOB_ID is read with Convert.ToInt32, which throws on DBNull; the other numbers go
            // through GLOBAL.GetObjectInt.
            job.JOB_ID = System.Convert.ToInt32(reader["JOB_ID"]);
            job.JOB_NUMBER = GLOBAL.GetObjectInt(reader["JOB_NUMBER"]);
            job.JOB_DATE = GLOBAL.GetObjectDate(reader["JOB_DATE"]);
            job.ITEMTYPE_NAME = System.Convert.ToString(reader["ITEMTYPE_NAME"]);
            job.ITEMPRIORITY_NAME = System.Convert.ToString(reader["ITEMPRIORITY_NAME"]);
            job.ITEMSTATUS_ID = GLOBAL.GetObjectInt(reader["ITEMSTATUS_ID"]);
            job.OVERDUE = GLOBAL.GetObjectInt(reader["OVERDUE"]);
            job.ITEMSTATUS_NAME = System.Convert.ToString(reader["ITEMSTATUS_NAME"]);
            job.JOB_NAME = System.Convert.ToString(reader["JOB_NAME"]);
            job.JOB_SUBJECT = System.Convert.ToString(reader["JOB_SUBJECT"]);
            job.JOB_DATESTART = GLOBAL.GetObjectDate(reader["JOB_DATESTART"]);
            job.JOB_DATEEND = GLOBAL.GetObjectDate(reader["JOB_DATEEND"]);
            job.JOB_DATEDUE = GLOBAL.GetObjectDate(reader["JOB_DATEDUE"]);
            job.JOB_DATEFINISHED = GLOBAL.GetObjectDate(reader["JOB_DATEFINISHED"]);
            job.USER_USERNAME = System.Convert.ToString(reader["USER_USERNAME"]);
            job.ADMIN_USERNAME = System.Convert.ToString(reader["ADMIN_USERNAME"]);
            job.USER_ID = GLOBAL.GetObjectInt(reader["USER_ID"]);
            job.ADMIN_ID = GLOBAL.GetObjectInt(reader["ADMIN_ID"]);
            job.CHILD_ID = GLOBAL.GetObjectInt(reader["CHILD_ID"]);
            job.TEAM_ID = GLOBAL.GetObjectInt(reader["TEAM_ID"]);
            job.TEAM_NAME = System.Convert.ToString(reader["TEAM_NAME"]);
            job.JOB_ORGUNIT_ID = GLOBAL.GetObjectInt(reader["JOB_ORGUNIT_ID"]);
            jobs.Add(job);
            // Parents are only queued here, because the recursive queries must wait until this
            // reader is closed on the shared connection.
            if (job.CHILD_ID > 0)
            {
                nChildren.Add(job.JOB_ID);
            }
        }
        reader.Close();
        // One recursive call runs per job that has children, so the recursion depth follows the
        // depth of the job tree.
        nChildren.ForEach(nChildID => count += AddChild(nChildID, conn, jobs));

        return count;
    }

    /// <summary>
    /// Builds the complete descendant list of one job and binds it to the given nested grid; any
    /// exception is shown in Label1 and logged instead of failing the page.
    /// </summary>
    protected void MyBind(int nParentID, GridViewRow row, GridView GridView2)
    {
        OleDbConnection conn = new OleDbConnection(
            ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            List<CJob> jobs = new List<CJob>();
            AddChild(nParentID, conn, jobs);
            JobComparer jobComparer = new JobComparer();
            jobs.Sort(jobComparer);
            // With no descendants GridView2 is left unbound.
            if (jobs.Count > 0)
            {
                GridView2.DataSource = jobs;
                GridView2.DataBind();
       		}
        }
        catch (Exception x1)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + x1.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
        // The close sits outside try and catch so it runs after success or after a caught error.
        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }
    }

    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        // Cells 21 to 23 are hidden for every row type, header included, whenever the row has more
        // than 23 cells.
        if (e.Row.Cells.Count > 23)
        {
            e.Row.Cells[21].Visible = false;
            e.Row.Cells[22].Visible = false;
            e.Row.Cells[23].Visible = false;
        }
        GLOBAL.AddMouseOnRow(e);
    }

    protected void GridView2_RowCreated(object sender, GridViewRowEventArgs e)
    {
        // Nested rows hide cells 19 and 20 once the row has more than 19 cells.
        if (e.Row.Cells.Count > 19)
        {
            e.Row.Cells[19].Visible = false;
            e.Row.Cells[20].Visible = false;
        }
    }

    /// <summary>
    /// For each data row: shows the expand button when CHILD_ID has text, binds the nested grid at
    /// once, and colours cell 3 by status and cell 13 when overdue. Example: status 2 with OVERDUE
    /// 5 gives light grey on cell 3 and red on cell 13; status 11 with OVERDUE 5 gives only grey.
    /// </summary>
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ImageButton ButtonExpand = (ImageButton)e.Row.FindControl("ButtonExpand");
            Label label2 = (Label)e.Row.FindControl("CHILD_ID");
            if (ButtonExpand != null && label2 != null && label2.Text.Length > 0)
            {
                ButtonExpand.Visible = true;
            }

            PlaceHolder Expanded = (PlaceHolder)e.Row.FindControl("Expanded");
            GridView GridView2 = (GridView)Expanded.FindControl("GridView2");
            GLOBAL.MakeColumnsUpper(GridView2);

            // The nested grid is filled during every bind of every row, whether expanded or not,
            // so expanding later only changes visibility.
            int nParentID = System.Convert.ToInt32(GridView1.DataKeys[e.Row.RowIndex].Value);
            MyBind(nParentID, e.Row, GridView2);

            CheckBox cb1 = (CheckBox)e.Row.FindControl("chkSelect");
            // ColorRow is client script run when the checkbox is clicked.
            cb1.Attributes.Add("onClick", "ColorRow(this)");

            bool bOverdue = false;

            Label OwnerGroupX = (Label)e.Row.FindControl("ITEMSTATUS_ID");
            if (OwnerGroupX != null)
            {
                Color OwnerGroupColor = Color.FromArgb(238, 238, 238);
                switch (OwnerGroupX.Text)
                {
                    case "1":
                        OwnerGroupColor = Color.FromArgb(146, 208, 80);
                        break;
                    case "9":
                        OwnerGroupColor = Color.FromArgb(80, 112, 240);
                        break;
                    case "10":
                        OwnerGroupColor = Color.Brown;
                        break;
                    case "11":
                        OwnerGroupColor = Color.Gray;
                        // Status "11" suppresses the overdue colour below.
                        bOverdue = true;
                        break;
                }
                e.Row.Cells[3].BackColor = OwnerGroupColor;
            }

            if (!bOverdue)
            {
                Label OverdueX = (Label)e.Row.FindControl("OVERDUE");
                // Zero or negative hours mean the job is not past its due date.
                if (OverdueX != null && OverdueX.Text.Length > 0 && System.Convert.ToInt32(OverdueX.Text) > 0)
                {
                    e.Row.Cells[13].BackColor = Color.FromArgb(255, 0, 0);
                }
            }
        }
    }

    /// <summary>
    /// Uses the same colour scheme as GridView1_RowDataBound, but with overdue on cell 12 and
    /// status on cell 2, and status "11" does not suppress the overdue colour here.
    /// </summary>
    protected void GridView2_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            CheckBox cb1 = (CheckBox)e.Row.FindControl("chkSelect2");
            cb1.Attributes.Add("onClick", "ColorRow(this)");
    
            Label OverdueX = (Label)e.Row.FindControl("OVERDUE");
            if (OverdueX != null && OverdueX.Text.Length > 0 && System.Convert.ToInt32(OverdueX.Text) > 0)
            {
                Color OverdueGroupColor = Color.FromArgb(255, 0, 0);
                e.Row.Cells[12].BackColor = OverdueGroupColor;
            }

            Label OwnerGroupX = (Label)e.Row.FindControl("ITEMSTATUS_ID");
            if (OwnerGroupX != null)
            {
                Color OwnerGroupColor = Color.FromArgb(238, 238, 238);
                switch (OwnerGroupX.Text)
                {
                    case "1":
                        OwnerGroupColor = Color.FromArgb(146, 208, 80);
                        break;
                    case "9":
                        OwnerGroupColor = Color.FromArgb(80, 112, 240);
                        break;
                    case "10":
                        OwnerGroupColor = Color.Brown;
                        break;
                    case "11":
                        OwnerGroupColor = Color.Gray;
                        break;
                }
                e.Row.Cells[2].BackColor = OwnerGroupColor;
            }
        }
    }

    protected void GridView1_RowCommand(object sender, GridViewCommandEventArgs e)
    {
        if (e.CommandName == "Expand")
        {
            // The button's NamingContainer is the GridViewRow that holds it, which gives access to
            // that row's placeholder and button.
            GridViewRow row = (GridViewRow)((Control)e.CommandSource).NamingContainer;

            PlaceHolder Expanded = (PlaceHolder)row.FindControl("Expanded");
            GridView GridView2 = (GridView)Expanded.FindControl("GridView2");

            // Only toggles visibility; the nested grid was already filled in RowDataBound.
            Expanded.Visible = !Expanded.Visible;

            ImageButton ButtonExpand = (ImageButton)row.FindControl("ButtonExpand");
            if (Expanded.Visible)
            {
                ButtonExpand.ImageUrl = "~/Images/Minus.gif";
            }
            else
            {
                ButtonExpand.ImageUrl = "~/Images/Plus.gif";
            }
        }
    }

    protected void Button_Insert_Click(Object sender, EventArgs e)
    {
        Response.Redirect("JobPage.aspx");
    }

    /// <summary>
    /// For each top-level row, deletes it if checked, then deletes any checked rows in its nested
    /// grid whether or not the parent was checked; one redirect follows all deletions.
    /// </summary>
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        int i = 0;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int nJobID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteJob(nJobID);
            }

            PlaceHolder Expanded = (PlaceHolder)row.FindControl("Expanded");
            GridView GridView2 = (GridView)Expanded.FindControl("GridView2");
            int j;
            for (j = 0; j < GridView2.Rows.Count; j++)
            {
                GridViewRow row2 = GridView2.Rows[j];
                bool isChecked2 = ((CheckBox)row2.FindControl("chkSelect2")).Checked;
                if (isChecked2)
                {
                    int nChildID = int.Parse(GridView2.DataKeys[j].Value.ToString());
                    GLOBAL.DeleteJob(nChildID);
                }
            }
        }
        Response.Redirect("JobList.aspx");
    }

    /// <summary>
    /// Only the first checked row is used as the parent, since the redirect ends the response; with
    /// nothing checked the list simply reloads.
    /// </summary>
    protected void Button_InsertChild_Click(object sender, EventArgs e)
    {
        bool bSelected = false;
        int i;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                bSelected = true;
                int nParentID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                Response.Redirect("JobPage.aspx?ParentJobID=" + nParentID.ToString());
                break;
            }
        }
        if (!bSelected)
        {
            Response.Redirect("JobList.aspx");
        }
    }

    /// <summary>
    /// Builds the SET list from whichever attribute boxes are checked, e.g. both checked with admin
    /// 3 and status 2 gives " JOB_ADMIN_ID = 3, JOB_STATUS_ID = 2". With neither checked nothing is
    /// updated and no redirect happens. Only top-level rows are updated.
    /// </summary>
    protected void Button_SetAttributes_Click(object sender, EventArgs e)
    {
        String moreFields = "";
        if (CheckBox_Admin.Checked)
        {
            moreFields += " JOB_ADMIN_ID = " + GLOBAL.GetObjectInt(AdminList.SelectedValue).ToString();
        }
        if (CheckBox_Status.Checked)
        {
            if (moreFields.Length > 0)
            {
                moreFields += ",";
            }
            moreFields += " JOB_STATUS_ID = " + GLOBAL.GetObjectInt(StatusList.SelectedValue).ToString();
        }
        if (moreFields.Length > 0)
        {
            int i;
            for (i = 0; i < GridView1.Rows.Count; i++)
            {
                GridViewRow row = GridView1.Rows[i];
                bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
                if (isChecked)
                {
                    int nJobID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                    GLOBAL.SqlExecute("update TJob set " + moreFields + " where JOB_ID = " + nJobID.ToString());
                }
            }
            Response.Redirect("JobList.aspx");
        }
    }

    protected void Button_Export_Click(Object sender, EventArgs e)
    {
        // A very large page size puts every row on one page so the export holds the whole filtered
        // list, not just the current page.
        GridView1.PageSize = 1000000;
        GridView1.DataBind();
        GridView1.GridLines = GridLines.Both;
		
        GridViewExportUtil.Export("Jobs.xls", this.GridView1);
    }

    protected void Button_ToArchive_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int nJobID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                // Sets bit 256 in JOB_FLAGS, with coalesce turning null into 0 first, e.g. flags 3
                // become 259; redirecting to the current URL keeps the Archive query value.
                GLOBAL.SqlExecute("update TJob set JOB_FLAGS = (coalesce(JOB_FLAGS, 0) | 256) where JOB_ID = " + nJobID.ToString());
            }
        }
        Response.Redirect(Context.Request.Url.ToString());
    }

    protected void Button_FromArchive_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int nJobID = System.Convert.ToInt32(GridView1.DataKeys[i].Value);
                // Clears bit 256, e.g. 259 becomes 3; a null JOB_FLAGS stays null.
                GLOBAL.SqlExecute("update TJob set JOB_FLAGS = (JOB_FLAGS & ~256) where JOB_ID = " + nJobID.ToString());
            }
        }
        Response.Redirect(Context.Request.Url.ToString());
    }

    /// <summary>
    /// The empty override skips the framework check that a control being rendered sits inside a
    /// server form, which would otherwise throw when the grid is rendered on its own for export.
    /// </summary>
    public override void VerifyRenderingInServerForm(Control control)
    {
    }
}
