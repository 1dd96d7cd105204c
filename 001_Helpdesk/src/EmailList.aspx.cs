/*
 * Shows emails in a paged, filterable grid and lets users with the matching role rights delete,
 * merge, assign, archive and unarchive selected rows. Page_Load registers the filter columns and
 * sets control visibility from CRoles checks. Each top-level row's RowDataBound calls MyBind,
 * which loads that email's reply thread by recursing through AddEmails over one open OleDb
 * connection and binds it into the row's nested GridView2. MyBind also stores in ViewState, keyed
 * by the parent email ID, the ID of the last email in the sorted thread. Button_Merge_Click and
 * Button_Close2_Click read that entry on postback, so they depend on the rows having been bound on
 * an earlier request.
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
using System.Drawing;
using System.Collections.Generic;
using System.Data.OleDb;

public partial class EmailList : BasePage
{
    /// <summary>
    /// Rebinds GridView1 so the list is queried again after the filter button is pressed; it is
    /// attached to that button in Page_Load.
    /// </summary>
    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView1.DataBind();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect(string) ends the request, so nothing below runs for anonymous users.
        if (!User.Identity.IsAuthenticated)
            Response.Redirect("LoginPage.aspx");

        // Filter columns are registered on every request, including postbacks. This first checkbox
        // condition matches emails that have no parent and are not the parent of any other email.
        // The second column's value is also a whole SQL condition; the remaining columns are plain
        // column names.
        ListFilter.AddColumn(Resources.Resource.New2, "EMAIL_PARENT_ID is NULL and EMAIL_ID not in (select distinct EMAIL_PARENT_ID from TEmail where EMAIL_PARENT_ID is not null)", (int)FColType.ColType_CheckBox);
        ListFilter.AddColumn(Resources.Resource.WithoutTicket, "EMAIL_TICKET_ID = 0", (int)FColType.ColType_CheckBox);
        ListFilter.AddColumn(Resources.Resource.FromName, "EMAIL_FROMNAME", (int)FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.FromEmail, "EMAIL_FROMEMAIL", (int)FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.EmailSubject, "EMAIL_SUBJECT", (int)FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.Date, "EMAIL_DATE", (int)FColType.ColType_Date);
        ListFilter.AddColumn(Resources.Resource.To, "EMAIL_TO", (int)FColType.ColType_Text);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "EMAIL_ORGUNIT_ID", (int)FColType.ColType_OrgUnit);

        // Runs after all AddColumn calls. The Click handler is attached on every request because
        // event handlers wired in code are not kept across postbacks.
        ListFilter.CreateControls(Master, this, "FilterEmail", (int)CRoles.EDIT_RIGHT.EDIT_EMAIL);
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);

        GridView1.MyInit((Panel)ListColumns1.FindControl("PanelControls"), this.Page.GetType().Name);
        ListColumns1.g = GridView1;

        // The column chooser is shown only to roles holding EDIT_ACCESS on the email right.
        ListColumns1.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_EMAIL, 0, (int)CRoles.EDIT_RIGHT.EDIT_ACCESS);

        // One-time setup; on postbacks these control settings come back from view state.
        if (!IsPostBack)
        {
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);

            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel((int)CRoles.EDITED_USER_RIGHT.EDITED_EMAILS);
            // Any Archive value above zero adds the archive suffix to the title and, in beta mode,
            // decides which archive button may appear.
            int nArchive = GLOBAL.GetObjectInt(Request.QueryString["Archive"]);
            if (nArchive > 0)
                ((Label)ListHeader1.FindControl("Title")).Text += " - " + Resources.Resource.Archive;

            // Restoring from the archive view requires EDIT_BOTH, while archiving from the normal
            // view requires EDIT_ADD.
            if (GLOBAL.m_bBeta)
            {
                if (nArchive > 0)
                {
                    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_ARCHIVE, 0, (int)CRoles.EDIT_RIGHT.EDIT_BOTH))
                        Button_FromArchive.Visible = true;
                }
                else
                {
                    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_ARCHIVE, 0, (int)CRoles.EDIT_RIGHT.EDIT_ADD))
                        Button_ToArchive.Visible = true;
                }
            }

            // Each action is gated on its own edit right for emails. Grid column 1 is also tied to
            // the delete right.
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_EMAIL, 0, (int)CRoles.EDIT_RIGHT.EDIT_ADD);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_EMAIL, 0, (int)CRoles.EDIT_RIGHT.EDIT_DELETE);
            PanelUpdate0.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_EMAIL, 0, (int)CRoles.EDIT_RIGHT.EDIT_EDIT);
            PanelUpdate.Visible = PanelUpdate0.Visible;
            // If the client-side confirmmsg() returns false, the delete postback is cancelled.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            GridView1.Columns[1].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int)CRoles.ERIGHT.ERIGHT_EMAIL, 0, (int)CRoles.EDIT_RIGHT.EDIT_DELETE);

            AdminList.DataValueField = "USER_ID";
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataSource = GLOBAL.GetUserList(true);
            AdminList.DataBind();
            // Adds a blank first entry with value "0". If it is chosen, Button_AssignTo_Click
            // writes 0 into EMAIL_ADMIN_ID.
            AdminList.Items.Insert(0, "");
            AdminList.Items[0].Value = "0";

            // Restores the sort order that GridView1_Sorting saves under the same page-type name.
            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TEmail");
        }
    }

    /// <summary>
    /// Adds every descendant of nParentID to emails and returns how many were added. Each level's
    /// direct replies are read newest first, and then each reply that has replies of its own is
    /// recursed into. For example, if email 10 has replies 11 and 12, and 12 has reply 13, the call
    /// for 10 adds 11 and 12, recurses on 12 to add 13, and returns 3.
    /// </summary>
    protected int AddEmails(int nParentID, OleDbConnection conn, List<CEmail> emails)
    {
        int nCount = 0;
        List<int> parentList = new List<int>();
        // The two subqueries fetch one reply ID and date per email. The default form uses "top 1",
        // and the Oracle form below uses ROWNUM instead.
        string sAnswerID = "(select top 1 EMAIL_ID from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID)";
        string sAnswerDate = "(select top 1 EMAIL_DATE from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID)";
        if (GLOBAL.m_bOracle)
        {
            sAnswerID = "(select EMAIL_ID from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID and ROWNUM <= 1)";
            sAnswerDate = "(select EMAIL_DATE from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID and ROWNUM <= 1)";
        }
        // The LEFT JOINs keep emails that have no customer, ticket, user or admin. Those columns
        // come back as DBNull, which Convert.ToString turns into "" and GetObjectInt converts for
        // the numeric fields.
        string sSql = "select A.EMAIL_ID, A.EMAIL_FROMNAME, A.EMAIL_FROMEMAIL, A.EMAIL_SUBJECT, A.EMAIL_DATE, A.EMAIL_TO, A.EMAIL_FLAGS, B.CUSTOMER_ID, B.CUSTOMER_NAME, C.TICKET_ID, C.TICKET_DATE, "
                                + "(select count(*) FROM TAttachment WHERE ATTACHMENT_ENTITYTYPE_FLAG = " + ((int)CRoles.ENTITY_TYPE_FLAG.ENTITY_TYPE_FLAG_EMAIL).ToString() + " and ATTACHMENT_ENTITY_ID = A.EMAIL_ID) ATTACHMENTS, "
                                + sAnswerID + " as ANSWER_ID, " + sAnswerDate + " as ANSWER_DATE, "
                                + "D.USER_ID, D.USER_USERNAME, "
                                + "E.USER_ID as ADMIN_ID, E.USER_USERNAME as ADMIN_USERNAME "
                                + "from TEmail A LEFT JOIN TCustomer B ON A.EMAIL_CUSTOMER_ID = B.CUSTOMER_ID "
                                + "LEFT JOIN TTicket C ON A.EMAIL_TICKET_ID = C.TICKET_ID "
                                + "LEFT JOIN TUser D ON A.EMAIL_USER_ID = D.USER_ID "
                                + "LEFT JOIN TUser E ON A.EMAIL_ADMIN_ID = E.USER_ID "
                                + " where EMAIL_PARENT_ID = " + nParentID.ToString() + " order by EMAIL_DATE desc";
        OleDbCommand command = new OleDbCommand(sSql, conn);
        OleDbDataReader dr = command.ExecuteReader();
        while (dr.Read())
        {
            ++nCount;
            CEmail o = new CEmail();
            o.EMAIL_ID = Convert.ToInt32(dr["EMAIL_ID"]);
            o.EMAIL_FROMNAME = Convert.ToString(dr["EMAIL_FROMNAME"]);
            o.EMAIL_FROMEMAIL = Convert.ToString(dr["EMAIL_FROMEMAIL"]);
            o.EMAIL_SUBJECT = Convert.ToString(dr["EMAIL_SUBJECT"]);
            o.EMAIL_DATE = Convert.ToString(dr["EMAIL_DATE"]);
            o.EMAIL_TO = Convert.ToString(dr["EMAIL_TO"]);
            o.CUSTOMER_NAME = Convert.ToString(dr["CUSTOMER_NAME"]);
            o.USER_USERNAME = Convert.ToString(dr["USER_USERNAME"]);
            o.ADMIN_USERNAME = Convert.ToString(dr["ADMIN_USERNAME"]);
            o.TICKET_DATE = Convert.ToString(dr["TICKET_DATE"]);
            o.ANSWER_DATE = Convert.ToString(dr["ANSWER_DATE"]);
            o.ATTACHMENTS = GLOBAL.GetObjectInt(dr["ATTACHMENTS"]);
            o.CUSTOMER_ID = GLOBAL.GetObjectInt(dr["CUSTOMER_ID"]);
            o.USER_ID = GLOBAL.GetObjectInt(dr["USER_ID"]);
            o.ADMIN_ID = GLOBAL.GetObjectInt(dr["ADMIN_ID"]);
            o.TICKET_ID = GLOBAL.GetObjectInt(dr["TICKET_ID"]);
            o.ANSWER_ID = GLOBAL.GetObjectInt(dr["ANSWER_ID"]);
            o.EMAIL_FLAGS = GLOBAL.GetObjectInt(dr["EMAIL_FLAGS"]);
            emails.Add(o);
            // A positive ANSWER_ID means at least one email has this one as its parent, so its own
            // thread must also be loaded.
            int nAnswerID = GLOBAL.GetObjectInt(dr["ANSWER_ID"]);
            if (nAnswerID > 0)
                parentList.Add(o.EMAIL_ID);
        }
        // The reader is closed before recursing, because the child queries run on the same
        // connection.
        dr.Close();

        parentList.ForEach(
            delegate(int nChildID)
            {
                nCount += AddEmails(nChildID, conn, emails);
            }
           );

        return nCount;
    }

    /// <summary>
    /// Loads the whole thread under nParentID into GridView2 and, when the latest email still needs
    /// an answer, colours the parent row's first cell. Errors are shown on Label1 and logged
    /// instead of being thrown, so one failing row does not stop the page from rendering.
    /// </summary>
    protected void MyBind(int nParentID, GridViewRow row, GridView GridView2)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();
            List<CEmail> emails = new List<CEmail>();
            AddEmails(nParentID, conn, emails);
            EmailComparer comparer = new EmailComparer();
            // After sorting with EmailComparer, the last element is treated as the thread's last
            // email.
            emails.Sort(comparer);

            // If the thread is empty, no ViewState entry is stored, GridView2 is not bound and the
            // parent row is not highlighted.
            if (emails.Count > 0)
            {
                CEmail last = emails[emails.Count - 1];
                // Stores the last email's ID under the parent's ID string. Merge attaches new
                // emails beneath this entry, and Close2 flags it.
                this.ViewState[nParentID.ToString()] = last.EMAIL_ID.ToString();
                // Highlights the cell in dark red when the last email was not sent under the
                // configured FromName and lacks the REPLY flag bit. Button_Close2_Click sets that
                // bit, which removes the highlight on the next bind.
                if (last.EMAIL_FROMNAME != CSettings.GetString("FromName") && (last.EMAIL_FLAGS & (int)CRoles.EMAIL_FLAGS.EMAIL_FLAGS_REPLY) != (int)CRoles.EMAIL_FLAGS.EMAIL_FLAGS_REPLY)
                    row.Cells[0].BackColor = Color.FromArgb(128, 0, 0);

                GridView2.DataSource = emails;
                GridView2.DataBind();
            }
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // Closes the connection after the try/catch. If Open failed, the state is not Open and
        // nothing is closed.
        if (conn.State == System.Data.ConnectionState.Open)
            conn.Close();
    }

    protected void GridView1_RowCreated(Object sender, GridViewRowEventArgs e)
    {
        // Hides cells 12 and 13 in every row that has them, including header rows.
        if (e.Row.Cells.Count > 13)
        {
            e.Row.Cells[12].Visible = false;
            e.Row.Cells[13].Visible = false;
        }

        GLOBAL.AddMouseOnRow(e);
    }

    protected void GridView1_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ImageButton b = (ImageButton)e.Row.FindControl("ButtonExpand");
            Label label = (Label)e.Row.FindControl("ANSWER_ID");
            // The expand button appears only when the row's ANSWER_ID label is non-empty, meaning
            // the email has replies.
            if (b != null && label != null && label.Text != "")
                b.Visible = true;

            PlaceHolder p = (PlaceHolder)e.Row.FindControl("Expanded");
            GridView GridView2 = (GridView)p.FindControl("GridView2");
            GLOBAL.MakeColumnsUpper(GridView2);

            // The row's data key is passed to MyBind as the parent email ID. Each bound row opens
            // its own connection through MyBind.
            int keyval = Convert.ToInt32(GridView1.DataKeys[e.Row.RowIndex].Value);
            MyBind(keyval, e.Row, GridView2);

            CheckBox ck = (CheckBox)e.Row.FindControl("chkSelect");
            ck.Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void GridView1_RowCommand(Object sender, GridViewCommandEventArgs e)
    {
        if (e.CommandName == "Expand")
        {
            GridViewRow row = (GridViewRow)((Control)e.CommandSource).NamingContainer;
            PlaceHolder p = (PlaceHolder)row.FindControl("Expanded");
            GridView GridView2 = (GridView)p.FindControl("GridView2");

            // Only toggles visibility; the nested grid was already bound in RowDataBound.
            p.Visible = !p.Visible;

            ImageButton b = (ImageButton)row.FindControl("ButtonExpand");
            if (p.Visible == true)
                b.ImageUrl = "~/Images/Minus.gif";
            else
                b.ImageUrl = "~/Images/Plus.gif";
        }
    }

    protected void GridView2_RowDeleting(object sender, GridViewDeleteEventArgs e)
    {
        GridView grid = (GridView)sender;
        // The key is read from the nested grid that raised the event, not from GridView1.
        int EMAIL_ID = Convert.ToInt32(grid.DataKeys[e.RowIndex].Value);
        GLOBAL.DeleteEmail(EMAIL_ID);

        Response.Redirect("EmailList.aspx");
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("EmailPage.aspx");
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {

        // For every top-level row, deletes the row itself if it is checked, and then deletes any
        // checked rows in its nested grid.
        for (int i = 0; i < this.GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

            if (isChecked)
            {
                int EMAIL_ID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteEmail(EMAIL_ID);
            }

            PlaceHolder p = (PlaceHolder)row.FindControl("Expanded");
            GridView GridView2 = (GridView)p.FindControl("GridView2");
            for (int j = 0; j < GridView2.Rows.Count; ++j)
            {
                GridViewRow row2 = GridView2.Rows[j];
                bool isChecked2 = ((CheckBox)row2.FindControl("chkSelect2")).Checked;
                if (isChecked2)
                {
                    int EMAIL_ID = int.Parse(GridView2.DataKeys[j].Value.ToString());
                    GLOBAL.DeleteEmail(EMAIL_ID);
                }
            }
        }

        Response.Redirect("EmailList.aspx");
    }

    protected void Button_Merge_Click(object sender, EventArgs e)
    {
        // Each pass takes the first two checked top-level rows and unchecks the first, so the next
        // pass starts from the second. Example with checked rows 40, 25 and 31 in that order: pass
        // 1 attaches 40 under ViewState["25"]. Pass 2 takes 25 and 31, swaps them, and attaches 31
        // under ViewState["25"]. Pass 3 finds one checked row and stops.
        while (true)
        {
            int EMAIL_ID1 = 0;
            int EMAIL_ID2 = 0;

            for (int i = 0; i < this.GridView1.Rows.Count; ++i)
            {
                GridViewRow row = GridView1.Rows[i];
                bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
                if (isChecked)
                {
                    if (EMAIL_ID1 == 0)
                    {
                        ((CheckBox)row.FindControl("chkSelect")).Checked = false;
                        EMAIL_ID1 = int.Parse(GridView1.DataKeys[i].Value.ToString());
                    }
                    else
                    {
                        EMAIL_ID2 = int.Parse(GridView1.DataKeys[i].Value.ToString());
                        break;
                    }
                }
            }

            // Stops when fewer than two checked rows remain.
            if (EMAIL_ID2 <= 0)
                break;

            int tmp;
            // Ensures EMAIL_ID1 is the larger ID, which is the one re-parented onto the smaller
            // ID's thread.
            if (EMAIL_ID1 < EMAIL_ID2)
            {
                tmp = EMAIL_ID2;
                EMAIL_ID2 = EMAIL_ID1;
                EMAIL_ID1 = tmp;
            }

            // Reads the last email of the smaller ID's thread stored by MyBind. If there is no
            // positive value, the smaller email had no bound replies and merging stops.
            int EMAIL_RESPOND = GLOBAL.GetObjectInt(this.ViewState[EMAIL_ID2.ToString()]);

            if (EMAIL_RESPOND <= 0)
                break;

            GLOBAL.SqlExecute("update TEmail set EMAIL_PARENT_ID = " + EMAIL_RESPOND.ToString() + "  where EMAIL_ID = " + EMAIL_ID1.ToString());
        }

        Response.Redirect("EmailList.aspx");
    }

    protected void Button_Close2_Click(object sender, EventArgs e)
    {
        // Only the first checked row is used, and it is unchecked. If no row is checked, the
        // ViewState lookup uses key "0".
        int TICKET_ID = 0;
        for (int f = 0; f < GridView1.Rows.Count; ++f)
        {
            GridViewRow row = GridView1.Rows[f];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                ((CheckBox)row.FindControl("chkSelect")).Checked = false;
                TICKET_ID = int.Parse(GridView1.DataKeys[f].Value.ToString());
                break;
            }
        }
        // Looks up the last email of that row's thread and ORs the REPLY bit into its flags,
        // leaving the other bits unchanged.
        int ANSWER_ID = GLOBAL.GetObjectInt(this.ViewState[TICKET_ID.ToString()]);
        if (ANSWER_ID > 0)
            GLOBAL.SqlExecute("update TEmail set EMAIL_FLAGS = (EMAIL_FLAGS | " + ((int)CRoles.EMAIL_FLAGS.EMAIL_FLAGS_REPLY).ToString() + ") where EMAIL_ID = " + ANSWER_ID.ToString());

        Response.Redirect("EmailList.aspx");
    }

    protected void Button_AssignTo_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < this.GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int EMAIL_ID = Convert.ToInt32(GridView1.DataKeys[i].Value);
                // Every checked row gets the same admin ID from AdminList; the blank entry gives
                // 0.
                GLOBAL.SqlExecute("update TEmail set EMAIL_ADMIN_ID = " + GLOBAL.GetObjectInt(AdminList.SelectedValue).ToString() + " where EMAIL_ID = " + EMAIL_ID.ToString());
            }
        }

        // Redirects to the full current URL, so query-string values such as Archive are kept.
        Response.Redirect(this.Context.Request.Url.ToString());
    }

    protected void Button_ToArchive_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < this.GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int EMAIL_ID = Convert.ToInt32(GridView1.DataKeys[i].Value);
                // Sets bit 256 on each checked email. coalesce makes a NULL flags value become
                // 256. Button_FromArchive_Click clears the same bit.
                GLOBAL.SqlExecute("update TEmail set EMAIL_FLAGS = (coalesce(EMAIL_FLAGS, 0) | 256) where EMAIL_ID = " + EMAIL_ID.ToString());
            }
        }

        Response.Redirect(this.Context.Request.Url.ToString());
    }

    protected void Button_FromArchive_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < this.GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                int EMAIL_ID = Convert.ToInt32(GridView1.DataKeys[i].Value);
                // Clears only bit 256 on each checked email, keeping its other flag bits.
                GLOBAL.SqlExecute("update TEmail set EMAIL_FLAGS = (EMAIL_FLAGS & ~256) where EMAIL_ID = " + EMAIL_ID.ToString());
            }
        }

        Response.Redirect("TicketList.aspx");
    }
}
