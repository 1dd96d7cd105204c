/*
 * Runs the ticket editor page, for signed-in staff and for visitors who arrive by a ticket's UID
 * link. Page_Load settles access and button visibility on every request. On the first request it
 * fills the lookup lists, then either loads a stored ticket through ReadTicket or prepares a new
 * one, prefilled by ReadEmail and dated by UpdateDateDue. Button_Save_Click writes the ticket,
 * then calls SaveResolution and, when asked, SendResolution on one open connection. Values that
 * must survive postbacks sit in ViewState under CustomerID, ConfirmID and CreateFromEmailID. nID
 * is worked out again from the query string on each request, before any click handler runs.
 */
using System;
using System.Data;
using System.Configuration;
using System.Net.Mail;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;

// Code-behind of the ticket page (ASP.ticketpage_aspx, its control tree in ASP/TicketPage.aspx.designer.cs):
// a new ticket or an existing one (?ID=), made from an e-mail (?CreateFromEmailID=) or opened by its
// UID (?UID=); the resolution in TResolution, due dates by priority and SLA, confirmations, and the
// resolution mailed to the user.
public partial class TicketPage : BasePage
{
    protected DropDownList AdminList;
    protected attachments_ascx Attachments;
    protected ImageButton ButtonClearCustomer;
    protected Button ButtonConfirm;
    protected Button ButtonReject;
    protected Button Button_ConvertToJob;
    protected Button Button_CreateFaq;
    protected Button Button_CreateJob;
    protected Button Button_Delete;
    protected Button Button_EmailReply;
    protected Button Button_Save;
    protected Button Button_Search;
    protected Button Button_SetCustomer;
    protected AjaxControlToolkit.CalendarExtender CalendarExtenderDate;
    protected AjaxControlToolkit.CalendarExtender CalendarExtenderDateClosed;
    protected AjaxControlToolkit.CalendarExtender CalendarExtenderDateDue;
    protected AjaxControlToolkit.CalendarExtender CalendarExtenderResolutionDate;
    protected ASP.caltevo_ascx CalteVo1;
    protected DropDownList CategoryList;
    protected DropDownList ChannelList;
    protected CheckBox CheckBox_EmailReply;
    protected ASP.comments_ascx Comments;
    protected TextBox ConfirmNote;
    protected ASP.confirmation_ascx Confirmation1;
    protected TextBox CustomerFilter;
    protected TextBox CustomerName;
    protected TextBox Date;
    protected TextBox DateClosed;
    protected TextBox DateDue;
    protected TextBox Email;
    protected TextBox EmailTo;
    protected ASP.emails2_ascx Emails2;
    protected GridView GridViewCustomers;
    protected Image ImageBrowseCustomer;
    protected ImageButton ImageDate;
    protected ImageButton ImageDateClosed;
    protected ImageButton ImageDateDue;
    protected ImageButton ImageResolutionDate;
    protected Image Image_Confirm;
    protected ASP.jobs_ascx Jobs;
    protected Label Label1;
    protected Label LabelAdminList;
    protected Label LabelCategoryList;
    protected Label LabelChannelList;
    protected Label LabelConfirmation;
    protected Label LabelCustomer;
    protected Label LabelDateClosed;
    protected Label LabelDateDue;
    protected Label LabelEmail;
    protected Label LabelNumber;
    protected Label LabelPriorityList;
    protected Label LabelRating;
    protected Label LabelStatusList;
    protected Label LabelSubject;
    protected Label LabelTeamList;
    protected Label LabelTypeList;
    protected Label LabelUserList;
    protected Label Label_Date;
    protected Label Label_EmailTo;
    protected Label Label_ResolutionDate;
    protected ASP.listheader_ascx ListHeader1;
    protected ASP.logging_ascx Logging1;
    protected TextBox Number;
    protected ObjectDataSource ObjectDataSourceCustomers;
    protected Panel Panel0;
    protected DropDownList PriorityList;
    protected AjaxControlToolkit.Rating Rating;
    protected FredCK.FCKeditorV2.FCKeditor Resolution;
    protected TextBox ResolutionDate;
    protected ASP.resolutiontime_ascx ResolutionTime1;
    protected DropDownList StatusList;
    protected TextBox Subject;
    protected AjaxControlToolkit.TabContainer TabContainer1;
    protected AjaxControlToolkit.TabPanel TabPanelAttachments;
    protected AjaxControlToolkit.TabPanel TabPanelComments;
    protected AjaxControlToolkit.TabPanel TabPanelConfirm;
    protected AjaxControlToolkit.TabPanel TabPanelEmails;
    protected AjaxControlToolkit.TabPanel TabPanelJobs;
    protected AjaxControlToolkit.TabPanel TabPanelLogging;
    protected AjaxControlToolkit.TabPanel TabPanelProblem;
    protected AjaxControlToolkit.TabPanel TabPanelResolution;
    protected AjaxControlToolkit.TabPanel TabPanelResolutionTime;
    protected DropDownList TeamList;
    protected FredCK.FCKeditorV2.FCKeditor Text;
    protected DropDownList TypeList;
    protected UpdatePanel UpdatePanel0;
    protected UpdatePanel UpdatePanel1;
    protected UpdatePanel UpdatePanelConfirm;
    protected DropDownList UserList;
    protected HtmlGenericControl divCalteVo1;
    protected Panel pnlConfirm;
    protected Panel pnlSearch;
    protected AjaxControlToolkit.PopupControlExtender popupextConfirm;
    protected AjaxControlToolkit.PopupControlExtender popupextCustomers;

    /// <summary>
    /// Ticket ID for this request, set in Page_Load from the UID lookup or from ?ID=, where 0 means
    /// a new ticket. Click handlers run after Page_Load, so it is already set when they read it.
    /// Button_Save_Click replaces the 0 with the new row's ID after an insert.
    /// </summary>
    int nID;
    /// <summary>
    /// Set to true only when the page is opened by UID.
    /// </summary>
    protected bool m_bResolutionReadOnly = false;

    protected void Page_Load(object sender, EventArgs e)
    {
        // Apostrophes in the UID are doubled before it is placed inside the quoted SQL literal.
        string sUID = Request.QueryString["UID"];
        bool bUIDLogin = false;
        if (sUID != null && sUID.Length > 0)
        {
            nID = GLOBAL.SqlGetNumber("select TICKET_ID from TTicket where TICKET_UID = '" + sUID.Replace("'", "''") + "'");
            // An unknown UID ends Page_Load here, before the sign-in check and before any list is
            // filled.
            if (nID == 0)
            {
                return;
            }
            bUIDLogin = true;
        }

        // Response.Redirect with one argument ends the request, so nothing below runs for such a
        // visitor.
        if (!User.Identity.IsAuthenticated && !bUIDLogin)
        {
            Response.Redirect("LoginPage.aspx");
        }

        if (bUIDLogin)
        {
            // the ticket's user follows it by its link: no lists, no editing of the ticket
            m_bResolutionReadOnly = true;
            Button_Save.Visible = false;
            Button_Delete.Visible = false;
            Button_CreateFaq.Visible = false;
            Button_CreateJob.Visible = false;
            Button_ConvertToJob.Visible = false;
            Button_EmailReply.Visible = false;
            TabPanelLogging.Visible = false;
            TabPanelLogging.HeaderText = "";
            TabPanelJobs.Visible = false;
            TabPanelJobs.HeaderText = "";
            TabPanelResolutionTime.Visible = false;
            TabPanelResolutionTime.HeaderText = "";
            TabPanelConfirm.Visible = false;
            TabPanelConfirm.HeaderText = "";
        }
        else
        {
            // Staff need select rights on tickets to open the page at all.
            if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, GLOBAL.ACCESS_SELECT))
                Response.Redirect("Default.aspx");

            nID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);

            // The right checked depends on the mode: update rights for an existing ticket (nID !=
            // 0) and insert rights for a new one.
            Button_Save.Visible =
                CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, (nID != 0 ? GLOBAL.ACCESS_UPDATE : GLOBAL.ACCESS_INSERT));
            Button_Delete.Visible = nID != 0 &&
                CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, GLOBAL.ACCESS_DELETE);
            // Browser confirm dialog; if the user cancels it, the delete postback is not sent.
            Button_Delete.OnClientClick = "return confirm('" + Resources.Resource.Delete + "?');";
        }

        // Lists and fields are filled only on the first request. On postbacks the controls restore
        // themselves from ViewState, which keeps the user's choices.
        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Ticket;

            // The number can be typed only when the AutoNumbering setting equals 2. With any other
            // value the field is read-only.
            Number.ReadOnly = (CSettings.GetNumber("AutoNumbering") == 2 ? false : true);

            // The confirmation tab needs both the right to view confirmation definitions and
            // confirmations enabled for tickets.
            if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, GLOBAL.SITEMAP_ConfirmDefs, 0, GLOBAL.ACCESS_SELECT)
                || !GLOBAL.IsEnabledConfirmation(GLOBAL.ENTITY_TYPE.ENT_TICKET))
            {
                TabPanelConfirm.Visible = false;
                TabPanelConfirm.HeaderText = "";
            }

            int nUserID = GLOBAL.GetObjectInt(HttpContext.Current.Session["UserID"]);

            // Default for a new ticket; ReadTicket overwrites it for a stored one.
            Date.Text = GLOBAL.GetObjectDate(DateTime.Now);

            FillList(TypeList, LabelTypeList, "ITEMTYPE", GLOBAL.GetTypeList(GLOBAL.ENTITY_TYPE.ENT_TICKET));
            FillList(CategoryList, LabelCategoryList, "ITEMCATEGORY", GLOBAL.GetCategoryList(GLOBAL.ENTITY_TYPE.ENT_TICKET));
            FillList(PriorityList, LabelPriorityList, "ITEMPRIORITY", GLOBAL.GetPriorityList(GLOBAL.ENTITY_TYPE.ENT_TICKET));
            FillList(ChannelList, LabelChannelList, "ITEMCHANNEL", GLOBAL.GetChannelList(GLOBAL.ENTITY_TYPE.ENT_TICKET));
            FillList(StatusList, LabelStatusList, "ITEMSTATUS", GLOBAL.GetItemStatusList(GLOBAL.ENTITY_TYPE.ENT_TICKET));
            // Index 0 is the blank entry that FillList adds, so index 1 is the first real status.
            // If only the blank entry exists, the selection stays at index 0.
            if (StatusList.Items.Count > 1)
                StatusList.SelectedIndex = 1;

            TeamList.DataValueField = "TEAM_ID";
            TeamList.DataTextField = "TEAM_NAME";
            TeamList.DataSource = GLOBAL.GetTeams();
            TeamList.DataBind();
            // HasItems runs before the blank entry is inserted, so it sees only the bound teams,
            // the same order FillList uses.
            GLOBAL.HasItems(LabelTeamList, TeamList);
            TeamList.Items.Insert(0, "");
            TeamList.Items[0].Value = "0";

            UserList.DataValueField = "USER_ID";
            UserList.DataTextField = "USER_USERNAME";
            // UserList is bound from GetUserList(false) and AdminList from GetUserList(true). Both
            // get a blank entry with value "0".
            UserList.DataSource = GLOBAL.GetUserList(false);
            UserList.DataBind();
            UserList.Items.Insert(0, "");
            UserList.Items[0].Value = "0";
            // A new ticket defaults to the signed-in user as its user; ReadTicket or ReadEmail may
            // change this.
            GLOBAL.SetCurrentDropDownListItem2(UserList, Session["UserID"], GLOBAL.ET_User);

            AdminList.DataValueField = "USER_ID";
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataSource = GLOBAL.GetUserList(true);
            AdminList.DataBind();
            AdminList.Items.Insert(0, "");
            AdminList.Items[0].Value = "0";

            if (nID != 0)
            {
                // The creation date of a stored ticket cannot be edited.
                Date.ReadOnly = true;
                ImageDate.Enabled = false;

                //confirm
                if (nUserID > 0)
                {
                    // Looks for a confirmation of this ticket that is waiting for the current
                    // user. Its ID goes into ViewState for Button_Confirm_Click and
                    // Button_Reject_Click.
                    int nID2 = GLOBAL.SqlGetNumber("select CONFIRM_ID from GetUserConfirmations(" + nUserID + ", " + GLOBAL.ENTITY_TYPE.ENT_TICKET + ") where ENTITY_ID = " + nID);
                    if (nID2 > 0)
                    {
                        LabelConfirmation.Visible = true;
                        Image_Confirm.Visible = true;
                        ViewState["ConfirmID"] = nID2;
                    }
                }

                // Runs after every list is bound, because ReadTicket selects list items by stored
                // value.
                ReadTicket(bUIDLogin);

                // CalteVo1 is loaded only when GLOBAL.m_bQuameNo is set. Button_Save_Click applies
                // the same condition before saving it.
                if (GLOBAL.m_bQuameNo)
                    CalteVo1.Load2(nID);

                // the resolution can be mailed to the ticket's user
                CheckBox_EmailReply.Visible = Button_Save.Visible;
                // Shown only to staff, and only when at least one TEmail row is linked to this
                // ticket. Button_EmailReply_Click replies to the newest of these rows.
                Button_EmailReply.Visible = !bUIDLogin && GLOBAL.SqlGetNumber("select count(*) from TEmail where EMAIL_TICKET_ID = " + nID) > 0;
            }
            else
            {
                // Prefill from a stored e-mail, used only for a new ticket.
                int nCreateFromEmailID = GLOBAL.GetObjectInt(Request.QueryString["CreateFromEmailID"]);
                if (nCreateFromEmailID > 0)
                {
                    ReadEmail(nCreateFromEmailID);
                }

                // Uses the list selections as they stand. For example, with the blank priority
                // entry still selected its value is 0, which UpdateDateDue passes on as -1.
                UpdateDateDue();

                // Tabs and buttons that act on a stored ticket stay hidden until the ticket has
                // been saved.
                TabPanelEmails.Visible = false;
                TabPanelEmails.HeaderText = "";
                TabPanelJobs.Visible = false;
                TabPanelJobs.HeaderText = "";
                TabPanelComments.Visible = false;
                TabPanelComments.HeaderText = "";
                TabPanelLogging.Visible = false;
                TabPanelLogging.HeaderText = "";
                TabPanelConfirm.Visible = false;
                TabPanelConfirm.HeaderText = "";
                TabPanelResolutionTime.Visible = false;
                TabPanelResolutionTime.HeaderText = "";
                Button_CreateFaq.Visible = false;
                Button_CreateJob.Visible = false;
                Button_ConvertToJob.Visible = false;
                Button_EmailReply.Visible = false;
            }

            // The recipient field follows the reply checkbox here and again in
            // CheckBox_ResolutionSendReply_CheckedChanged.
            EmailTo.Visible = CheckBox_EmailReply.Checked;
            Label_EmailTo.Visible = CheckBox_EmailReply.Checked;
        }
    }

    /// <summary>
    /// Binds a lookup list using columns named from the prefix; for example, "ITEMTYPE" gives
    /// ITEMTYPE_ID and ITEMTYPE_NAME. A blank entry with value "0" then goes on top, so
    /// GetObjectInt returns 0 when nothing is chosen.
    /// </summary>
    private void FillList(DropDownList list, Label label, string sPrefix, DataSet ds)
    {
        list.DataValueField = sPrefix + "_ID";
        list.DataTextField = sPrefix + "_NAME";
        list.DataSource = ds;
        list.DataBind();
        GLOBAL.HasItems(label, list);
        list.Items.Insert(0, "");
        list.Items[0].Value = "0";
    }

    private void ReadTicket(bool bUIDLogin)
    {
        // Two commands run one after the other on this connection. The first reader is closed
        // before the second command executes.
        OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            objConnection.Open();
            OleDbCommand objCommand = new OleDbCommand("select * from TTicket where TICKET_ID = ?", objConnection);
            objCommand.Parameters.Add("TICKET_ID", OleDbType.Integer).Value = nID;
            OleDbDataReader objDataReader = objCommand.ExecuteReader();
            if (objDataReader.Read())
            {
                int nUserIDForRead = GLOBAL.GetObjectInt(objDataReader["TICKET_USER_ID"]);
                // Staff must pass ValidateSelf for this ticket's user and team; UID visitors skip
                // the check. The exception is caught below, which shows the message and hides
                // Save.
                if (!bUIDLogin && !GLOBAL.ValidateSelf(nUserIDForRead, ACTION.TICKETS, GLOBAL.GetObjectInt(objDataReader["TICKET_TEAM_ID"]), GLOBAL.ENTITY_TYPE.ENT_TICKET, nID))
                    throw new ArgumentException(Resources.Resource.Warning_UnauthorizedAccess);

                Number.Text = Convert.ToString(objDataReader["TICKET_NUMBER"]);
                Date.Text = GLOBAL.GetObjectDate(objDataReader["TICKET_DATE"]);
                DateDue.Text = GLOBAL.GetObjectDate(objDataReader["TICKET_DATEDUE"]);
                DateClosed.Text = GLOBAL.GetObjectDate(objDataReader["TICKET_DATECLOSED"]);
                Subject.Text = Convert.ToString(objDataReader["TICKET_SUBJECT"]);
                Text.Value = GLOBAL.GetObjectDataText(objDataReader["TICKET_BODY"]);

                GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(objDataReader["TICKET_TYPE_ID"]));
                GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(objDataReader["TICKET_CATEGORY_ID"]));
                GLOBAL.SetCurrentDropDownListItem(PriorityList, GLOBAL.GetObjectInt(objDataReader["TICKET_PRIORITY_ID"]));
                GLOBAL.SetCurrentDropDownListItem(ChannelList, GLOBAL.GetObjectInt(objDataReader["TICKET_CHANNEL_ID"]));
                GLOBAL.SetCurrentDropDownListItem(StatusList, GLOBAL.GetObjectInt(objDataReader["TICKET_STATUS_ID"]));
                GLOBAL.SetCurrentDropDownListItem(TeamList, GLOBAL.GetObjectInt(objDataReader["TICKET_TEAM_ID"]));
                GLOBAL.SetCurrentDropDownListItem2(UserList, nUserIDForRead, GLOBAL.ET_User);
                GLOBAL.SetCurrentDropDownListItem2(AdminList, GLOBAL.GetObjectInt(objDataReader["TICKET_ADMIN_ID"]), GLOBAL.ET_User);

                int nCustomerID = GLOBAL.GetObjectInt(objDataReader["TICKET_CUSTOMER_ID"]);
                // The customer has no list control, so its ID is kept in ViewState.
                // Button_Save_Click and SendResolution read it back from there.
                ViewState["CustomerID"] = nCustomerID;
                if (nCustomerID > 0)
                    CustomerName.Text = GLOBAL.SqlGetString("select CUSTOMER_NAME from TCustomer where CUSTOMER_ID = " + nCustomerID);

                ViewState["StatusID"] = GLOBAL.GetObjectInt(objDataReader["TICKET_STATUS_ID"]);
                // The recipient field is prefilled with the address of the ticket's user.
                EmailTo.Text = GLOBAL.SqlGetString("select USER_EMAIL from TUser where USER_ID = " + nUserIDForRead);

                // the user who reported the ticket rates its resolution
                bool bOwnTicket = nUserIDForRead == GLOBAL.GetObjectInt(Session["UserID"]);
                // The stars show the rating stored by the ticket's user, whether the viewer is
                // that user or a UID visitor.
                LabelRating.Visible = bOwnTicket || bUIDLogin;
                Rating.Visible = LabelRating.Visible;
                Rating.CurrentRating = GLOBAL.SqlGetNumber("select RATING_VALUE from TRating where RATING_ENTITYTYPE_FLAG = " + GLOBAL.ENTITY_TYPE.ENT_TICKET + " and RATING_ENTITY_ID = " + nID + " and RATING_USER_ID = " + nUserIDForRead);
            }
            else
            {
                // A missing ticket only shows a warning. The resolution query below still runs.
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Warning_RecordNotFound;
            }
            objDataReader.Close();

            // Only the first TResolution row found for the ticket is shown.
            objCommand = new OleDbCommand("select RESOLUTION_DATE, RESOLUTION_BODY from TResolution where RESOLUTION_TICKET_ID = ?", objConnection);
            objCommand.Parameters.Add("RESOLUTION_TICKET_ID", OleDbType.Integer).Value = nID;
            objDataReader = objCommand.ExecuteReader();
            if (objDataReader.Read())
            {
                ResolutionDate.Text = GLOBAL.GetObjectDate(objDataReader["RESOLUTION_DATE"]);
                Resolution.Value = GLOBAL.GetObjectDataText(objDataReader["RESOLUTION_BODY"]);
            }
            objDataReader.Close();
        }
        catch (Exception objException)
        {
            // After any failure here the error is shown and logged, and Save is hidden.
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + objException.Message;
            GLOBAL.LogMsg(Label1.Text);
            Button_Save.Visible = false;
        }
        // The catch above takes every exception, so this close is always reached.
        if (objConnection.State == ConnectionState.Open)
        {
            objConnection.Close();
        }
    }

    private void ReadEmail(int nEmailID)
    {
        OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            objConnection.Open();
            // Copies subject, body, customer and sender of the e-mail into the new ticket form.
            OleDbCommand objCommand = new OleDbCommand("select EMAIL_SUBJECT, EMAIL_BODY, EMAIL_CUSTOMER_ID, EMAIL_FROMEMAIL from TEmail where EMAIL_ID = ?", objConnection);
            objCommand.Parameters.Add("EMAIL_ID", OleDbType.Integer).Value = nEmailID;
            OleDbDataReader objDataReader = objCommand.ExecuteReader();
            if (objDataReader.Read())
            {
                Subject.Text = Convert.ToString(objDataReader["EMAIL_SUBJECT"]);
                Text.Value = GLOBAL.GetObjectDataText(objDataReader["EMAIL_BODY"]);
                int nCustomerID = GLOBAL.GetObjectInt(objDataReader["EMAIL_CUSTOMER_ID"]);
                ViewState["CustomerID"] = nCustomerID;
                if (nCustomerID > 0)
                    CustomerName.Text = GLOBAL.SqlGetString("select CUSTOMER_NAME from TCustomer where CUSTOMER_ID = " + nCustomerID);
                // The ticket's user is the TUser whose address equals the sender's address. If no
                // user matches, UserList keeps the signed-in user.
                int nFromUserID = GLOBAL.SqlGetNumber("select USER_ID from TUser where USER_EMAIL = '" + Convert.ToString(objDataReader["EMAIL_FROMEMAIL"]).Replace("'", "''") + "'");
                if (nFromUserID > 0)
                    GLOBAL.SetCurrentDropDownListItem2(UserList, nFromUserID, GLOBAL.ET_User);
            }
            objDataReader.Close();
            // Set even when no e-mail row was found. After the insert, Button_Save_Click uses it
            // to link the e-mail to the new ticket.
            ViewState["CreateFromEmailID"] = nEmailID;
        }
        catch (Exception objException)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + objException.Message;
            GLOBAL.LogMsg(Label1.Text);
        }
        if (objConnection.State == ConnectionState.Open)
        {
            objConnection.Close();
        }
    }

    /// <summary>
    /// Sets the due date from the ticket's date: the hours of the SLA that fits the ticket's category
    /// and type, or of the priority's "ItemPriority&lt;n&gt;DueHours" setting where that exists.
    /// </summary>
    private void UpdateDateDue()
    {
        // The query takes SLAs with a positive resolution time whose category, type and org unit
        // match or are null or 0, which acts as "any". Ordering by time puts the shortest first;
        // for example, matching SLAs of 48 and 8 hours give 8.
        int nPriority = GLOBAL.GetObjectInt(PriorityList.SelectedValue);
        int nHours = GLOBAL.SqlGetNumber("select " + GLOBAL.GetTopQ(1) + " SLA_RESOLUTIONTIME from TSla where SLA_RESOLUTIONTIME > 0" +
            " and (SLA_CATEGORY_ID is null or SLA_CATEGORY_ID = 0 or SLA_CATEGORY_ID = " + GLOBAL.GetObjectInt(CategoryList.SelectedValue) + ")" +
            " and (SLA_TYPE_ID is null or SLA_TYPE_ID = 0 or SLA_TYPE_ID = " + GLOBAL.GetObjectInt(TypeList.SelectedValue) + ")" +
            " and (SLA_ORGUNIT_ID is null or SLA_ORGUNIT_ID = 0 or SLA_ORGUNIT_ID = " + GLOBAL.GetCurrentOrgUnit() + ")" +
            GLOBAL.GetRownum(1, true) + " order by SLA_RESOLUTIONTIME");

        object d0 = null;
        // d0 stays null when the date text does not parse, since MyParseDate then gives DBNull.
        object oDate = GLOBAL.MyParseDate(Date.Text);
        if (oDate != DBNull.Value)
            d0 = oDate;

        DateTime d = DateTime.Now;
        // A blank priority (0) is passed as -1. DateDue changes only when GLOBAL.UpdateDateDue
        // returns true and has set d.
        if (GLOBAL.UpdateDateDue(nPriority > 0 ? nPriority : -1, nHours, d0, ref d))
        {
            DateDue.Text = GLOBAL.GetObjectDate(d);
        }
    }

    protected void PriorityList_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Only priority changes trigger this. Category or type changes do not recompute the due
        // date.
        UpdateDateDue();
    }

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        // Stays false on any early return or exception, so the page stays open with its message in
        // Label1.
        bool bOK = false;

        if (Subject.Text.Trim().Length == 0)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Warning_FillRequiredFields + " (" + Resources.Resource.Subject + ")";
            return;
        }

        OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            object oDate = GLOBAL.MyParseDate(Date.Text);
            // A blank or unreadable date is saved as the current time.
            if (oDate == DBNull.Value)
                oDate = DateTime.Now;
            object oDateDue = GLOBAL.MyParseDate(DateDue.Text);
            object oDateClosed = GLOBAL.MyParseDate(DateClosed.Text);
            // A due date earlier than the ticket date is refused; for example, a due date one day
            // before the date stops the save. A blank due date passes and is stored as null.
            if (oDateDue != DBNull.Value && (DateTime)oDateDue < (DateTime)oDate)
            {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Warning_DueDate;
                return;
            }

            int nStatusID = GLOBAL.GetObjectInt(StatusList.SelectedValue);
            // The number is fixed before the insert or update and is also passed to CalteVo1.Save
            // and SendResolution.
            int nNumber = GLOBAL.GetAutoNumber("TTicket", GLOBAL.GetCurrentOrgUnit(), nID, Number.Text);

            // the due date of a ticket that goes back to the queue follows what is left of its time
            if (nID > 0)
                GLOBAL.ProcessTicketStatusAndDate(nID, nStatusID, -1);

            objConnection.Open();
            OleDbCommand objCommand = new OleDbCommand();
            objCommand.Connection = objConnection;
            if (nID == 0)
            {
                // OleDb binds "?" placeholders by position and ignores parameter names. The Add
                // calls must therefore follow column order: the UID first on insert, and TICKET_ID
                // last on update for the where clause.
                objCommand.CommandText = "insert into TTicket (TICKET_UID, TICKET_NUMBER, TICKET_DATE, TICKET_TYPE_ID, TICKET_PRIORITY_ID, TICKET_CHANNEL_ID, TICKET_CATEGORY_ID, TICKET_STATUS_ID, TICKET_USER_ID, TICKET_ADMIN_ID, TICKET_TEAM_ID, TICKET_CUSTOMER_ID, TICKET_SUBJECT, TICKET_BODY, TICKET_DATEDUE, TICKET_DATECLOSED, TICKET_ORGUNIT_ID, TICKET_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)";
                // The UID created here is what the ?UID= access in Page_Load looks up.
                objCommand.Parameters.Add("TICKET_UID", OleDbType.VarChar, 256).Value = GLOBAL.NewGuid();
            }
            else
            {
                objCommand.CommandText = "update TTicket set TICKET_NUMBER=?, TICKET_DATE=?, TICKET_TYPE_ID=?, TICKET_PRIORITY_ID=?, TICKET_CHANNEL_ID=?, TICKET_CATEGORY_ID=?, TICKET_STATUS_ID=?, TICKET_USER_ID=?, TICKET_ADMIN_ID=?, TICKET_TEAM_ID=?, TICKET_CUSTOMER_ID=?, TICKET_SUBJECT=?, TICKET_BODY=?, TICKET_DATEDUE=?, TICKET_DATECLOSED=?, TICKET_ORGUNIT_ID=? where TICKET_ID = ?";
            }

            objCommand.Parameters.Add("TICKET_NUMBER", OleDbType.Integer).Value = nNumber;
            objCommand.Parameters.Add("TICKET_DATE", OleDbType.Date).Value = oDate;
            objCommand.Parameters.Add("TICKET_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            objCommand.Parameters.Add("TICKET_PRIORITY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(PriorityList.SelectedValue);
            objCommand.Parameters.Add("TICKET_CHANNEL_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(ChannelList.SelectedValue);
            objCommand.Parameters.Add("TICKET_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            objCommand.Parameters.Add("TICKET_STATUS_ID", OleDbType.Integer).Value = nStatusID;
            objCommand.Parameters.Add("TICKET_USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(UserList.SelectedValue);
            objCommand.Parameters.Add("TICKET_ADMIN_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(AdminList.SelectedValue);
            objCommand.Parameters.Add("TICKET_TEAM_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TeamList.SelectedValue);
            objCommand.Parameters.Add("TICKET_CUSTOMER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(ViewState["CustomerID"]);
            objCommand.Parameters.Add("TICKET_SUBJECT", OleDbType.VarChar, 256).Value = Subject.Text;

            // The body is stored as bytes in Encoding.Default, with the parameter size set to that
            // byte count.
            OleDbParameter objBinaryData = new OleDbParameter("@TICKET_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(Text.Value));
            objBinaryData.Value = System.Text.Encoding.Default.GetBytes(Text.Value);
            objCommand.Parameters.Add(objBinaryData);

            // A blank date arrives as DBNull and is stored as null.
            objCommand.Parameters.Add("TICKET_DATEDUE", OleDbType.Date).Value = oDateDue;
            objCommand.Parameters.Add("TICKET_DATECLOSED", OleDbType.Date).Value = oDateClosed;
            objCommand.Parameters.Add("TICKET_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
            if (nID == 0)
                objCommand.Parameters.Add("TICKET_FLAGS", OleDbType.Integer).Value = 0;
            else
                objCommand.Parameters.Add("TICKET_ID", OleDbType.Integer).Value = nID;
            objCommand.ExecuteNonQuery();

            bool bNew = false;
            if (nID == 0)
            {
                bNew = true;
                // Read right after the insert, before SaveResolution can insert into TResolution
                // on this connection. The attachments and the e-mail link both need this new ID.
                nID = GLOBAL.GetLastInsertedItemID(objConnection, "TTicket");

                //add attachments record
                Attachments.SaveNewAttachments(GLOBAL.ENTITY_TYPE.ENT_TICKET, nID);

                int nCreateFromEmailID = GLOBAL.GetObjectInt(ViewState["CreateFromEmailID"]);
                if (nCreateFromEmailID > 0)
                    GLOBAL.SqlExecute("update TEmail set EMAIL_TICKET_ID = " + nID + " where EMAIL_ID = " + nCreateFromEmailID);
            }

            // Runs for both new and existing tickets, using nID, which now holds the ID of a new
            // ticket as well.
            SaveResolution(objConnection);

            if (GLOBAL.m_bQuameNo)
                CalteVo1.Save(nID, nNumber, GLOBAL.GetObjectInt(UserList.SelectedValue));

            // Sending applies only to tickets that already existed. If no valid recipient is
            // found, the method returns without redirecting, although the ticket and resolution
            // are already written.
            if (!bNew && CheckBox_EmailReply.Checked)
            {
                if (!SendResolution(objConnection, nNumber))
                    return;
            }

            bOK = true;
        }
        catch (Exception objException)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + objException.Message;
            GLOBAL.LogMsg(Label1.Text);
        }
        finally
        {
            // Runs whether the save failed or not.
            if (objConnection.State == ConnectionState.Open)
            {
                objConnection.Close();
            }
        }

        // The redirect sits outside the try because Response.Redirect ends the request by
        // throwing, and catch (Exception) above would otherwise report that as an error.
        if (bOK)
        {
            if (User.Identity.IsAuthenticated)
                Response.Redirect("TicketList.aspx");
            else
                Response.Redirect("TicketPage.aspx?UID=" + HttpUtility.UrlEncode(Request.QueryString["UID"]));
        }
    }

    private void SaveResolution(OleDbConnection objConnection)
    {
        string sResolution = Resolution.Value;
        // The check is per ticket: an existing row is updated and never duplicated. With no row
        // and an empty editor, nothing is written.
        int nResolutionID = GLOBAL.SqlGetNumber("select RESOLUTION_ID from TResolution where RESOLUTION_TICKET_ID = " + nID);
        if (nResolutionID == 0 && sResolution.Length == 0)
            return;

        object oResolutionDate = GLOBAL.MyParseDate(ResolutionDate.Text);
        // A blank or unreadable resolution date becomes the current time.
        if (oResolutionDate == DBNull.Value)
            oResolutionDate = DateTime.Now;

        OleDbCommand objCommand;
        if (nResolutionID == 0)
        {
            objCommand = new OleDbCommand("insert into TResolution (RESOLUTION_DATE, RESOLUTION_BODY, RESOLUTION_TICKET_ID) values(?,?,?)", objConnection);
        }
        else
        {
            objCommand = new OleDbCommand("update TResolution set RESOLUTION_DATE=?, RESOLUTION_BODY=? where RESOLUTION_TICKET_ID = ?", objConnection);
        }
        // Date, body, then ticket ID, which matches the placeholder order of both the insert and
        // the update's where clause.
        objCommand.Parameters.Add("RESOLUTION_DATE", OleDbType.Date).Value = oResolutionDate;
        OleDbParameter objBinaryData = new OleDbParameter("@RESOLUTION_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(sResolution));
        objBinaryData.Value = System.Text.Encoding.Default.GetBytes(sResolution);
        objCommand.Parameters.Add(objBinaryData);
        objCommand.Parameters.Add("RESOLUTION_TICKET_ID", OleDbType.Integer).Value = nID;
        objCommand.ExecuteNonQuery();
    }

    /// <summary>
    /// Mails the resolution to the addresses in EmailTo with the "reply to a ticket" template
    /// (TEMPLATE_NATIVEID 3) and keeps the mail as a sent e-mail of the ticket.
    /// </summary>
    private bool SendResolution(OleDbConnection objConnection, int nNumber)
    {
        // These defaults are used when no template row is found.
        string sSubject = Subject.Text;
        string sBody = Resolution.Value;

        OleDbCommand objCommand = new OleDbCommand("select TEMPLATE_SUBJECT, TEMPLATE_BODY from TTemplate where TEMPLATE_NATIVEID = 3", objConnection);
        OleDbDataReader objDataReader = objCommand.ExecuteReader();
        if (objDataReader.Read())
        {
            string sTemplateBody = GLOBAL.GetObjectDataText(objDataReader["TEMPLATE_BODY"]);
            // Placeholders are filled from the form; for example, a template subject "Ticket
            // %TICKET_NUMBER%" with number 42 becomes "Ticket 42". %BODY% is replaced only in the
            // body.
            sSubject = Convert.ToString(objDataReader["TEMPLATE_SUBJECT"]).Replace("%TICKET_NUMBER%", nNumber.ToString()).Replace("%TICKET_SUBJECT%", Subject.Text);
            sBody = sTemplateBody.Replace("%TICKET_NUMBER%", nNumber.ToString()).Replace("%TICKET_SUBJECT%", Subject.Text).Replace("%BODY%", Resolution.Value);
        }
        objDataReader.Close();

        MailMessage message = new MailMessage();
        // Each word that GetSearchWords takes from EmailTo and that passes EmailMatch becomes a
        // recipient. Other words are dropped.
        foreach (string sMailAddress in GLOBAL.GetSearchWords(EmailTo.Text))
            if (GLOBAL.EmailMatch(sMailAddress))
                message.To.Add(sMailAddress);

        // With no valid recipient nothing is sent or stored, and false tells Button_Save_Click not
        // to redirect.
        if (message.To.Count == 0)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Warning_FillRequiredFields + " (" + Resources.Resource.Email + ")";
            return false;
        }

        string sMyEmail = CSettings.GetString("FromAddress");
        string sMyName = CSettings.GetString("FromName");
        SmtpClient mySmtpClient = new SmtpClient();
        mySmtpClient.Host = CSettings.GetString("SmtpServer");
        mySmtpClient.Port = CSettings.GetNumber("SmtpPort");
        message.From = new MailAddress(sMyEmail, sMyName);
        // The ticket ID goes into a header padded to eight digits; for example, 123 becomes
        // "00000123".
        message.Headers.Add("APHD_TICKET_ID", String.Format("{0:00000000}", nID));
        message.Subject = sSubject;
        message.IsBodyHtml = true;
        message.Body = sBody;

        GLOBAL.LOGMSG("SendEmail: " + sMyEmail + "->" + EmailTo.Text);
        // When m_nDoNotSendEmails is not 0, the mail is only logged and stored. An exception from
        // Send reaches the catch in Button_Save_Click before the TEmail row is written.
        if (GLOBAL.m_nDoNotSendEmails == 0)
            mySmtpClient.Send(message);

        // The mail is kept as a TEmail row of this ticket, flagged EMAILFLAGS_SEND. EMAIL_TO
        // stores the raw EmailTo text, including any words that were dropped above.
        objCommand = new OleDbCommand("insert into TEmail (EMAIL_DATE, EMAIL_SUBJECT, EMAIL_FROMNAME, EMAIL_FROMEMAIL, EMAIL_TO, EMAIL_CC, EMAIL_BODY, EMAIL_CRC, EMAIL_CUSTOMER_ID, EMAIL_USER_ID, EMAIL_ADMIN_ID, EMAIL_TICKET_ID, EMAIL_ORGUNIT_ID, EMAIL_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)", objConnection);
        objCommand.Parameters.Add("EMAIL_DATE", OleDbType.Date).Value = DateTime.Now;
        objCommand.Parameters.Add("EMAIL_SUBJECT", OleDbType.VarChar, 256).Value = sSubject;
        objCommand.Parameters.Add("EMAIL_FROMNAME", OleDbType.VarChar, 256).Value = sMyName;
        objCommand.Parameters.Add("EMAIL_FROMEMAIL", OleDbType.VarChar, 256).Value = sMyEmail;
        objCommand.Parameters.Add("EMAIL_TO", OleDbType.VarChar, 256).Value = EmailTo.Text;
        objCommand.Parameters.Add("EMAIL_CC", OleDbType.VarChar, 256).Value = "";
        OleDbParameter objBinaryData = new OleDbParameter("@EMAIL_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(sBody));
        objBinaryData.Value = System.Text.Encoding.Default.GetBytes(sBody);
        objCommand.Parameters.Add(objBinaryData);
        objCommand.Parameters.Add("EMAIL_CRC", OleDbType.VarChar, 256).Value = "CRC";
        objCommand.Parameters.Add("EMAIL_CUSTOMER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(ViewState["CustomerID"]);
        objCommand.Parameters.Add("EMAIL_USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(UserList.SelectedValue);
        // The signed-in user is recorded as the admin of the stored mail.
        objCommand.Parameters.Add("EMAIL_ADMIN_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(Session["UserID"]);
        objCommand.Parameters.Add("EMAIL_TICKET_ID", OleDbType.Integer).Value = nID;
        objCommand.Parameters.Add("EMAIL_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
        objCommand.Parameters.Add("EMAIL_FLAGS", OleDbType.Integer).Value = APConsts.EMAILFLAGS.EMAILFLAGS_SEND;
        objCommand.ExecuteNonQuery();
        return true;
    }

    protected void CheckBox_ResolutionSendReply_CheckedChanged(object sender, EventArgs e)
    {
        EmailTo.Visible = CheckBox_EmailReply.Checked;
        Label_EmailTo.Visible = CheckBox_EmailReply.Checked;
    }

    protected void Button_EmailReply_Click(object sender, EventArgs e)
    {
        // The highest EMAIL_ID linked to the ticket is taken as the newest. With none, the click
        // does nothing.
        int nEmailID = GLOBAL.SqlGetNumber("select max(EMAIL_ID) from TEmail where EMAIL_TICKET_ID = " + nID);
        if (nEmailID > 0)
            Response.Redirect("EmailPage.aspx?ReplyID=" + nEmailID);
    }

    protected void Button_CreateFaq_Click(object sender, EventArgs e)
    {
        // FaqPage receives this ticket's ID to build an FAQ entry from it.
        Response.Redirect("FaqPage.aspx?CreateFromTicketID=" + nID);
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Deletion runs through GLOBAL.DeleteTicket, then the user returns to the list.
        GLOBAL.DeleteTicket(nID);
        Response.Redirect("TicketList.aspx");
    }

    private int CreateJob()
    {
        // The job takes the subject and text as they are in the form, including unsaved edits, and
        // its user from UserList.
        int nJobID = GLOBAL.AddJob(0, GLOBAL.ITEMSTATUS_FLAGS.ITEMSTATUS_NEW, GLOBAL.GetObjectInt(UserList.SelectedValue), GLOBAL.GetCurrentOrgUnit(), Subject.Text, Text.Value, DateTime.Now);
        // The ticket-to-job link is added only when AddJob returns a positive ID.
        if (nJobID > 0)
            GLOBAL.AddEntityLink(GLOBAL.ENTITY_TYPE.ENT_TICKET, nID, GLOBAL.ENTITY_TYPE.ENT_JOB, nJobID, 0);
        return nJobID;
    }

    protected void Button_Create_Job(object sender, EventArgs e)
    {
        int nJobID = CreateJob();
        if (nJobID > 0)
            Response.Redirect("JobPage.aspx?ID=" + nJobID);
    }

    protected void Button_ConvertTo_Job(object sender, EventArgs e)
    {
        int nJobID = CreateJob();
        if (nJobID > 0)
        {
            // The ticket is deleted only after a job was created and linked to it.
            GLOBAL.DeleteTicket(nID);
            Response.Redirect("JobPage.aspx?ID=" + nJobID);
        }
    }

    protected void Rating_Changed(object sender, AjaxControlToolkit.RatingEventArgs e)
    {
        // A non-empty message from RatingChanged is shown to the user.
        string sMsg = GLOBAL.RatingChanged(GLOBAL.ENTITY_TYPE.ENT_TICKET, nID, GLOBAL.GetObjectInt(Session["UserID"]), Rating.CurrentRating);
        if (sMsg.Length > 0)
        {
            Label1.Visible = true;
            Label1.Text = sMsg;
        }
    }

    protected void Button_Confirm_Click(object sender, EventArgs e)
    {
        int nID2 = GLOBAL.GetObjectInt(ViewState["ConfirmID"]);
        // true confirms and false rejects the confirmation whose ID Page_Load stored; the value is
        // 0 if none was found. On success the ticket reloads.
        if (GLOBAL.Confirm(nID2, ConfirmNote.Text, true))
        {
            Response.Redirect("TicketPage.aspx?ID=" + nID);
        }
    }

    protected void Button_Reject_Click(object sender, EventArgs e)
    {
        int nID2 = GLOBAL.GetObjectInt(ViewState["ConfirmID"]);
        if (GLOBAL.Confirm(nID2, ConfirmNote.Text, false))
        {
            Response.Redirect("TicketPage.aspx?ID=" + nID);
        }
    }

    #region customer searching
    protected void GridViewCustomers_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Each row's checkbox calls the page script OnClickCheckBox with its own client ID.
            Control ctrl = e.Row.FindControl("chkSelect");
            ((CheckBox)ctrl).Attributes.Add("onclick", "OnClickCheckBox('" + ctrl.ClientID + "')");
        }
    }

    protected void ButtonClearCustomer_Click(object sender, EventArgs e)
    {
        // Resets the customer to 0, which Button_Save_Click stores on the next save.
        ViewState["CustomerID"] = 0;
        CustomerName.Text = String.Empty;
    }

    protected void Button_SetCustomer_Click(object sender, EventArgs e)
    {
        foreach (GridViewRow row in GridViewCustomers.Rows)
        {
            CheckBox chkSelect = (CheckBox)row.FindControl("chkSelect");
            if (chkSelect != null && chkSelect.Checked)
            {
                // The first checked row wins, and DataKeys supplies its customer ID.
                int nCustomerID = GLOBAL.GetObjectInt(GridViewCustomers.DataKeys[row.RowIndex].Value);
                ViewState["CustomerID"] = nCustomerID;
                CustomerName.Text = GLOBAL.SqlGetString("select CUSTOMER_NAME from TCustomer where CUSTOMER_ID = " + nCustomerID);
                break;
            }
        }
        // Commit receives the current customer name, which is unchanged when no row was checked.
        popupextCustomers.Commit(CustomerName.Text);
    }
    #endregion
}
