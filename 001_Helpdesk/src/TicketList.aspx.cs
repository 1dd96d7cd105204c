/*
 * Lists helpdesk tickets in a paged, sortable grid with a filter bar and a column chooser, and
 * acts in bulk on the rows whose chkSelect box is ticked: delete, set attributes, archive,
 * unarchive or remove confirmations. Page_Load checks login and role rights first and rebuilds the
 * filter on every request. On the first request it also fills the bulk-edit drop-downs and sets
 * which buttons are visible. As each data row binds, RowDataBound colours the due and status
 * cells, loads the ticket's comments into a nested grid through BindChildren and AddChild, and may
 * fill a confirmation-count cell. Bulk actions read each ticket id from DataKeys by row index, run
 * SQL through GLOBAL, then redirect to reload the list.
 */
using System;
using System.Data;
using System.Configuration;
using System.Collections.Generic;

using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Security;
using System.Web.Profile;
using System.Web.SessionState;
using System.Data.OleDb;

public class TicketList : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected ASP.listheader_ascx ListHeader1;
    protected ASP.listcolumns_ascx ListColumns1;
    protected ASP.listfilter_ascx ListFilter;
    protected Label Label1;
    protected ObjectDataSource ObjectDataSource1;
    protected MyGridView.GridView GridView1;
    protected UpdatePanel OuterUpdatePanel;
    protected UpdateProgress UpdateProgress1;
    protected Button Button_Insert;
    protected Button Button_Delete;
    protected Button Button_Export;
    protected Button Button_ShowComments;
    protected Label LabelUpdate;
    protected ImageButton ImageExpandCollapse;
    protected Panel PanelUpdate0;
    protected CheckBox CheckBox_Admin;
    protected DropDownList AdminList;
    protected CheckBox CheckBox_Team;
    protected DropDownList TeamList;
    protected CheckBox CheckBox_Status;
    protected DropDownList StatusList;
    protected CheckBox CheckBox_Category;
    protected DropDownList CategoryList;
    protected CheckBox CheckBox_Priority;
    protected DropDownList PriorityList;
    protected CheckBox CheckBox_Channel;
    protected DropDownList ChannelList;
    protected Button Button_SetAttributes;
    protected Button Button_DeleteConfirms;
    protected Button Button_ToArchive;
    protected Button Button_FromArchive;
    protected Panel PanelUpdate;
    protected AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;

    protected void ButtonFilter_Click(object sender, EventArgs e)
    {
        GridView1.DataBind();
    }    

    new protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect with one argument ends the request, so the rest of this method runs
        // only for a logged-in user whose role passes the TICKETS check with last argument 1.
        if (!User.Identity.IsAuthenticated == true)
        {
            Response.Redirect("LoginPage.aspx");
        }

        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, 1) == false)
        {
            Response.Redirect("Default.aspx");
        }        

        // This runs on postbacks too, which does no harm because upper-casing text that is already
        // upper case changes nothing.
        LabelUpdate.Text = LabelUpdate.Text.ToUpper();

        // Filter columns and the filter button's handler are set up on every request, not only the
        // first, because a handler attached with += lasts only for the current page instance.
        ListFilter.AddColumn(Resources.Resource.Date, "TICKET_DATE", COLUMN_TYPES.COLUMN_TYPE_DATE);
        ListFilter.AddColumn(Resources.Resource.DateDue, "TICKET_DATEDUE", COLUMN_TYPES.COLUMN_TYPE_DATE);
        ListFilter.AddColumn(Resources.Resource.DateClosed, "TICKET_DATECLOSED", COLUMN_TYPES.COLUMN_TYPE_DATE);
        ListFilter.AddColumn(Resources.Resource.Number, "TICKET_NUMBER", COLUMN_TYPES.COLUMN_TYPE_TEXT);
        ListFilter.AddColumn(Resources.Resource.Subject, "TICKET_SUBJECT", COLUMN_TYPES.COLUMN_TYPE_TEXT);
        ListFilter.AddColumn(Resources.Resource.Status, "TItemStatus", COLUMN_TYPES.COLUMN_TYPE_COMBO);
        ListFilter.AddColumn(Resources.Resource.Type, "TItemType", COLUMN_TYPES.COLUMN_TYPE_COMBO);
        ListFilter.AddColumn(Resources.Resource.Priority, "TItemPriority", COLUMN_TYPES.COLUMN_TYPE_COMBO);        
        ListFilter.AddColumn(Resources.Resource.Category, "TItemCategory", COLUMN_TYPES.COLUMN_TYPE_COMBO);        
        ListFilter.AddColumn(Resources.Resource.Channel, "TItemChannel", COLUMN_TYPES.COLUMN_TYPE_COMBO);        
        ListFilter.AddColumn(Resources.Resource.Assigned_To, "TICKET_ADMIN_ID", COLUMN_TYPES.COLUMN_TYPE_ADMINID);
        ListFilter.AddColumn(Resources.Resource.User, "TICKET_USER_ID", COLUMN_TYPES.COLUMN_TYPE_USERID);
        ListFilter.AddColumn(Resources.Resource.OrgUnit, "TICKET_ORGUNIT_ID", COLUMN_TYPES.COLUMN_TYPE_ORGUNIT);        
        
        if (GLOBAL.IsEnabledConfirmation(1) == true)
        {
            ListFilter.AddColumn(Resources.Resource.Confirmation, "TTicket", COLUMN_TYPES.COLUMN_TYPE_CONFIRM);
        }
        
        ListFilter.CreateControls(this.Master, this, "FilterTicket", (int)COMMENTENTITYTYPE_FLAG.CCommentTypes.TICKET);
        ListFilter.m_buttonFilter.Click += new EventHandler(ButtonFilter_Click);

        // MyInit is given the column chooser's PanelControls panel and the page type name;
        // ListColumns1.g then points at the same grid, and the chooser itself is shown only when
        // the role passes the VIEWS check.
        GridView1.MyInit((Panel)ListColumns1.FindControl("PanelControls"), this.Page.GetType().Name);

        ListColumns1.g = GridView1;
        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.VIEWS, 0, 1) == true)
        {
            ListColumns1.Visible = true;
        }
        else
        {
            ListColumns1.Visible = false;
        }        
        
        if (!IsPostBack)
        {
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);

            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(MENU.ACTION_ID.TICKETS);

            // Any positive Archive query value counts as archive mode: it appends the Archive
            // caption to the title and decides which archive button may appear.
            int nArchive = GLOBAL.GetObjectInt(Request.QueryString["Archive"]);
            if (nArchive > 0)
            {
                Label l = (Label)ListHeader1.FindControl("Title");
                l.Text = l.Text + " - " + Resources.Resource.Archive;
            }
  
            // The archive buttons can appear only when GLOBAL.m_bBeta is set: in archive mode only
            // FromArchive (TICKETS_ARCHIVE with 4), otherwise only ToArchive (with 2); in every
            // other case they keep their markup visibility.
            if (GLOBAL.m_bBeta == true)
            {
                if (nArchive > 0)
                {
                    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS_ARCHIVE, 0, 4) == true)
                    {
                        Button_FromArchive.Visible = true;
                    }
                }
                else
                {
                    if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS_ARCHIVE, 0, 2) == true)
                    {
                        Button_ToArchive.Visible = true;
                    }
                }
            }     
        
            // Returning confirmmsg()'s result from onclick lets the browser cancel the postback
            // when it returns false.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            Button_DeleteConfirms.Attributes.Add("onclick", "return confirmmsg();");
        
            // The bulk-edit panels follow the TICKETS right with last argument 8; insert uses 2
            // and delete 4, and the same delete right also hides the checkbox column 0.
            PanelUpdate0.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, 8);
            PanelUpdate.Visible = PanelUpdate0.Visible;

            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, 4);
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, ACTION.TICKETS, 0, 4);

            // Each drop-down is bound and then gets a blank first item with value "0", so ticking
            // an attribute's checkbox while its list is blank writes 0 into that ticket column in
            // Button_SetAttributes.
            AdminList.DataValueField = "USER_ID";
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataSource = GLOBAL.GetUserList(true);
            AdminList.DataBind();
            AdminList.Items.Insert(0, "");
            AdminList.Items[0].Value = "0";

            TeamList.DataValueField = "TEAM_ID";
            TeamList.DataTextField = "TEAM_NAME";            
            TeamList.DataSource = GLOBAL.GetTeams();
            TeamList.DataBind();
            // HasItems2 is called before the blank item is inserted, so it sees only the bound
            // rows; the admin list gets no such call.
            GLOBAL.HasItems2(CheckBox_Team, TeamList);
            TeamList.Items.Insert(0, "");
            TeamList.Items[0].Value = "0";

            StatusList.DataValueField = "ITEMSTATUS_ID";
            StatusList.DataTextField = "ITEMSTATUS_NAME";            
            StatusList.DataSource = GLOBAL.GetItemStatusList(1);
            StatusList.DataBind();
            GLOBAL.HasItems2(CheckBox_Status, StatusList);
            StatusList.Items.Insert(0, "");
            StatusList.Items[0].Value = "0";

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";            
            CategoryList.DataSource = GLOBAL.GetCategoryList(1);
            CategoryList.DataBind();
            GLOBAL.HasItems2(CheckBox_Category, CategoryList);
            CategoryList.Items.Insert(0, "");
            CategoryList.Items[0].Value = "0";

            PriorityList.DataValueField = "ITEMPRIORITY_ID";
            PriorityList.DataTextField = "ITEMPRIORITY_NAME";            
            PriorityList.DataSource = GLOBAL.GetPriorityList(1);
            PriorityList.DataBind();
            GLOBAL.HasItems2(CheckBox_Priority, PriorityList);
            PriorityList.Items.Insert(0, "");
            PriorityList.Items[0].Value = "0";

            ChannelList.DataValueField = "ITEMCHANNEL_ID";
            ChannelList.DataTextField = "ITEMCHANNEL_NAME";            
            ChannelList.DataSource = GLOBAL.GetChannelList(1);
            ChannelList.DataBind();
            GLOBAL.HasItems2(CheckBox_Channel, ChannelList);
            ChannelList.Items.Insert(0, "");
            ChannelList.Items[0].Value = "0";

            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TTicket");
        }       
    }

    /// <summary>
    /// Reads the comments attached to ticket nParentID, newest first, adds each one as a CComment
    /// to children, and returns how many rows were read. It uses the caller's open connection and
    /// closes only its own reader.
    /// </summary>
    protected int AddChild(int nParentID, OleDbConnection conn, List<CComment> children)
    {
        int nFound = 0;
        List<int> lPid = new List<int>();
       
        // The subquery and the outer query filter on the same entity id and TICKET type flag, so
        // each row's CHILD_ID is a comment id of this same ticket; the type flag keeps out
        // comments of other entity kinds that share the numeric id.
        string sChild = "(select top 1 COMMENT_ID from TComment where COMMENT_ENTITY_ID = " + nParentID.ToString() + " and COMMENT_ENTITYTYPE_FLAG = " + (int)COMMENTENTITYTYPE_FLAG.CCommentTypes.TICKET + ")";

        //select children
        String sSql0 = "select A.*, " + sChild + " as CHILD_ID, " + GLOBAL.GetUserColumns("B", false) + " from TComment A LEFT JOIN TUser B on COMMENT_USER_ID = USER_ID where COMMENT_ENTITY_ID = " + nParentID.ToString() + " and COMMENT_ENTITYTYPE_FLAG = " + (int)COMMENTENTITYTYPE_FLAG.CCommentTypes.TICKET + " order by COMMENT_DATE desc";
        OleDbCommand c0 = new OleDbCommand(sSql0, conn);                       
        OleDbDataReader r = c0.ExecuteReader();
            
        while (r.Read() == true)
        {
            ++nFound;                

            CComment cm = new CComment();
            cm.COMMENT_ID = Convert.ToInt32(r["COMMENT_ID"]);
            cm.COMMENT_DATE = GLOBAL.GetObjectDate(r["COMMENT_DATE"]);
            cm.COMMENT_TEXT = Convert.ToString(r["COMMENT_TEXT"]);
            // Author columns come through the LEFT JOIN, so a comment without a matching user is
            // still listed, and Convert.ToString turns its DBNull user name into an empty string.
            cm.USER_USERNAME = Convert.ToString(r["USER_USERNAME"]);
            cm.CHILD_ID = GLOBAL.GetObjectInt(r["CHILD_ID"]);
            children.Add(cm);
                 
            //if comment is tied up to something, remember it
            if (cm.CHILD_ID > 0)
            {
                lPid.Add(cm.COMMENT_ID);
            }
        }            
        r.Close();

        return nFound;
    }

    //bind childs information from linked tables
    protected void BindChildren(int nParentID, GridViewRow row, GridView GridView2)
    {
        //db connection
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString); 
       
        // A failure while opening or reading is shown in Label1 and logged instead of breaking the
        // row binding; the close check sits outside the try, so an open connection is closed
        // whether or not an error occurred.
        try
        {
            //try to open DB connection
            conn.Open();

            List<CComment> children = new List<CComment>() ;
            // The count AddChild returns isn't used here; children.Count is checked below instead.
            AddChild(nParentID, conn, children);            

            //sort with custom comparer function
            CCommentComparer comparer = new CCommentComparer();
            // The sort replaces the query's newest-first order with ascending COMMENT_ID, e.g. ids
            // read as 9, 4, 7 end up 4, 7, 9.
            children.Sort(comparer);

            // GridView2 is bound only when at least one comment was read.
            if (children.Count > 0)
            {
                GridView2.DataSource = children;
                GridView2.DataBind();
            }
        }
        catch (Exception ex)
        { 
            //report error
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
      
        if (conn.State == ConnectionState.Open) conn.Close(); //close DB connection              
    }

    protected void GridView1_RowCommand(object sender, GridViewCommandEventArgs e)
    {
        // The nested grid was already filled in RowDataBound, so expanding only shows or hides the
        // Expanded placeholder and switches the expander image to match.
        if (e.CommandName == "Expand")
        {
           GridViewRow row = (GridViewRow)((Control)e.CommandSource).NamingContainer;

            // Retrieve the PlaceHolder control from the GridView row.
            PlaceHolder ph = (PlaceHolder)row.FindControl("Expanded");

            GridView GridView2 = (GridView)ph.FindControl("GridView2");
           
            ph.Visible = !ph.Visible; //toggle on/off

           // Update the Image on the Expander control.
           ImageButton b = (ImageButton)row.FindControl("ButtonExpand"); 

            if (ph.Visible == true)
            {
                 b.ImageUrl = "~/Images/Minus.gif";  
            }
            else
            {
                 b.ImageUrl = "~/Images/Plus.gif";  
            }                     
        }
    }    

    /// <summary>
    /// Deletes each ticket whose row checkbox is ticked, taking the id from DataKeys[n] because
    /// DataKeys and Rows share indexes on the current page; the redirect then reloads the list from
    /// the database.
    /// </summary>
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {
            GridViewRow r = GridView1.Rows[n];

            CheckBox c = (CheckBox)r.FindControl("chkSelect");

            bool bChecked = c.Checked;
                
            if (bChecked == true)
            {
                int nID = int.Parse(GridView1.DataKeys[n].Value.ToString());
                GLOBAL.DeleteTicket(nID);
            }
        }
        
        Response.Redirect("TicketList.aspx");
    }

    /// <summary>
    /// Builds one SET clause from the ticked attribute checkboxes, each as column = id from its
    /// drop-down, with commas only between parts. With Admin 5 and Status 2 ticked, sSql becomes "
    /// TICKET_ADMIN_ID = 5, TICKET_STATUS_ID = 2". If nothing is ticked, sSql stays empty and the
    /// method does nothing, not even redirect.
    /// </summary>
    protected void Button_SetAttributes_Click(object sender, EventArgs e)
    {
        // Stays -1 unless the Status box is ticked; it is passed to ProcessTicketStatusAndDate for
        // each selected ticket.
        int nStatusID = -1;
        String sSql = "";

        if (CheckBox_Admin.Checked == true)
        {
            sSql = sSql + " TICKET_ADMIN_ID = " + GLOBAL.GetObjectInt(AdminList.SelectedValue).ToString();
        }

        if (CheckBox_Team.Checked == true)
        {
            if (sSql.Length > 0)
            {
                sSql = sSql + ",";
            }

            sSql = sSql + " TICKET_TEAM_ID = " + GLOBAL.GetObjectInt(TeamList.SelectedValue).ToString();
        }

        if (CheckBox_Status.Checked == true)
        {
            if (sSql.Length > 0)
            {
                sSql = sSql + ",";
            }
            
            sSql = sSql + " TICKET_STATUS_ID = " + GLOBAL.GetObjectInt(StatusList.SelectedValue).ToString();
            
            nStatusID = GLOBAL.GetObjectInt(StatusList.SelectedValue);
        }

        if (CheckBox_Category.Checked == true)
        {
            if (sSql.Length > 0)
            {
                sSql = sSql + ",";
            }

            sSql = sSql + " TICKET_CATEGORY_ID = " + GLOBAL.GetObjectInt(CategoryList.SelectedValue).ToString();
        }

        if (CheckBox_Priority.Checked == true)
        {
            if (sSql.Length > 0)
            {
                sSql = sSql + ",";
            }

            sSql = sSql + " TICKET_PRIORITY_ID = " + GLOBAL.GetObjectInt(PriorityList.SelectedValue).ToString();
        }

        if (CheckBox_Channel.Checked == true)
        {
            if (sSql.Length > 0)
            {
                sSql = sSql + ",";
            }

            sSql = sSql + " TICKET_CHANNEL_ID = " + GLOBAL.GetObjectInt(ChannelList.SelectedValue).ToString();
        }

        if (sSql.Length > 0)
        {
            for (int n = 0; n < GridView1.Rows.Count; ++n)
            {
                GridViewRow r = GridView1.Rows[n];

                CheckBox c = (CheckBox)r.FindControl("chkSelect");

                bool bChecked = c.Checked;
                
                if (bChecked == true)
                {
                    int nTicketID = Convert.ToInt32(GridView1.DataKeys[n].Value);

                    // The old status is passed as -1, and the status and date processing runs
                    // before the UPDATE that writes the new values.
                    int nStatusIDOld = -1;
                    GLOBAL.ProcessTicketStatusAndDate(nTicketID, nStatusID, nStatusIDOld);

                    GLOBAL.SqlExecute("update TTicket set " + sSql + " where TICKET_ID = " + nTicketID.ToString());                                
                }
            }

            // Redirecting to the same URL, query string included, reloads the grid with the new
            // values and keeps archive mode.
            Response.Redirect(Context.Request.Url.ToString());                        
        }
    }

    /// <summary>
    /// Marks each ticked ticket as archived by setting bit 256 of TICKET_FLAGS; coalesce turns null
    /// flags into 0 first, so the result is 256 rather than null.
    /// </summary>
    protected void Button_ToArchive_Click(object sender, EventArgs e)
    {
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {
            GridViewRow r = GridView1.Rows[n];

            CheckBox c = (CheckBox)r.FindControl("chkSelect");

            bool bChecked = c.Checked;

            if (bChecked == true)
            {
                int nTicketID = Convert.ToInt32(GridView1.DataKeys[n].Value);
                GLOBAL.SqlExecute("update TTicket set TICKET_FLAGS = (coalesce(TICKET_FLAGS, 0) | 256) where TICKET_ID = " + nTicketID.ToString());
            }
        }

        Response.Redirect(Context.Request.Url.ToString());
    }

    /// <summary>
    /// Clears bit 256 on each ticked ticket and keeps the other bits, e.g. flags 260 become 4.
    /// </summary>
    protected void Button_FromArchive_Click(object sender, EventArgs e)
    {
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {
            GridViewRow r = GridView1.Rows[n];

            CheckBox c = (CheckBox)r.FindControl("chkSelect");

            bool bChecked = c.Checked;

            if (bChecked == true)
            {
                int nTicketID = Convert.ToInt32(GridView1.DataKeys[n].Value);
                GLOBAL.SqlExecute("update TTicket set TICKET_FLAGS = (TICKET_FLAGS & ~256) where TICKET_ID = " + nTicketID.ToString());
            }
        }

        Response.Redirect(Context.Request.Url.ToString());
    }

    /// <summary>
    /// Removes the TConfirm rows of each ticked ticket; the TICKET entity type flag limits the
    /// delete to ticket confirmations.
    /// </summary>
    protected void Button_DeleteConfirms_Click(object sender, EventArgs e)
    {
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {
            GridViewRow r = GridView1.Rows[n];

            CheckBox c = (CheckBox)r.FindControl("chkSelect");

            bool bChecked = c.Checked;

            if (bChecked == true)
            {
                int nTicketID = Convert.ToInt32(GridView1.DataKeys[n].Value);
                GLOBAL.SqlExecute("delete from TConfirm where CONFIRM_ENTITY_ID = " + nTicketID.ToString() + " and CONFIRM_ENTITYTYPE_FLAG = " + ((int)COMMENTENTITYTYPE_FLAG.CCommentTypes.TICKET).ToString());
            }
        }

        Response.Redirect(Context.Request.Url.ToString());
    }

    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        // Rows with fewer than 29 cells keep all their cells visible; this runs for every created
        // row, header included.
        if (e.Row.Cells.Count >= 29)
        {
            e.Row.Cells[25].Visible = false; //STATUS
            e.Row.Cells[26].Visible = false; //PRIORITY
            e.Row.Cells[27].Visible = false; //CATEGORY
        }

        GLOBAL.AddMouseOnRow(e);        
    }    

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ImageButton b;
            
            b = (ImageButton)e.Row.FindControl("ButtonExpand");
            Label l = (Label)e.Row.FindControl("CHILD_ID");

            // FindControl returns null when the template lacks a control, so the expander is
            // touched only when both exist, and this method only ever makes it visible.
            if (b != null && l != null)
            {
                if (l.Text.Length > 0)
                {
                    b.Visible = true;
                }
            }            

            PlaceHolder ph = (PlaceHolder)e.Row.FindControl("Expanded");
            GridView GridView2 = (GridView)ph.FindControl("GridView2");
            GLOBAL.MakeColumnsUpper(GridView2);

            // The ticket id comes from DataKeys by this row's index, the same key the bulk
            // handlers use.
            int nTicketID = Convert.ToInt32(GridView1.DataKeys[e.Row.RowIndex].Value);

            Label lc = (Label)e.Row.FindControl("EMAILCOUNT");
            Label cc = (Label)e.Row.FindControl("COMMENTCOUNT");

            // Comments are loaded only when the COMMENTCOUNT label reads above 0, which saves a
            // query for rows without comments; each row that has comments opens its own connection
            // in BindChildren.
            if (GLOBAL.GetObjectInt(cc.Text) > 0)  //there are comments
            {
                BindChildren(nTicketID, e.Row, GridView2);
            }           

            CheckBox c = (CheckBox)e.Row.FindControl("chkSelect");
            c.Attributes.Add("onClick", "ColorRow(this)");
            
            Label e_due = (Label)e.Row.FindControl("DUE");

            // A due value starting with '-' turns cell 16 green and any other non-empty value
            // turns it red; an empty or missing label leaves the colour unchanged.
            if (e_due != null)
            {
                if (e_due.Text.Length > 0)
                {
                    if (e_due.Text[0] == '-')
                    {
                        e.Row.Cells[16].BackColor = System.Drawing.Color.FromArgb(146, 208, 80);
                    }
                    else
                    {
                        e.Row.Cells[16].BackColor = System.Drawing.Color.FromArgb(255, 0, 0);
                    }
                }
            }

            Label last = (Label)e.Row.FindControl("ITEMSTATUS_ID");

            if (last != null)
            {  
                // Status ids 1, 2 and 3 each get their own colour in cell 2; any other text, empty
                // included, keeps the light grey default.
                System.Drawing.Color col = System.Drawing.Color.FromArgb(238, 238, 238);
               
                switch (last.Text)
                {
                    case "1": col = System.Drawing.Color.FromArgb(146, 208, 80); break;
                    case "2": col = System.Drawing.Color.FromArgb(80, 112, 240); break;
                    case "3": col = System.Drawing.Color.FromArgb(156, 60, 90); break;
                }

                e.Row.Cells[2].BackColor = col;
            }

            // Only when GLOBAL.m_bQuameNo is set: counts the confirmations of orders linked to
            // this ticket through TEntityLink, grouped by the low three bits of CONFIRM_FLAGS, so
            // the keys fall in 0–7.
            if (GLOBAL.m_bQuameNo == true)
            {
                Dictionary<int,int> res = new Dictionary<int,int>();

                string sSql = "select CONFIRM_FLAGS & 7 as CONFIRM_FLAGS, count(*) as COUNT1 from TOrder "+
                     "inner join TConfirm on CONFIRM_ENTITY_ID = ORDER_ID " +
                     "inner join TConfirmDef on CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITYTYPE_FLAG = " + ((int)COMMENTENTITYTYPE_FLAG.CCommentTypes.CONFIRM).ToString() +
                     " where ORDER_ID in (select ENTITYLINK_ENTITY2_ID from TEntityLink where ENTITYLINK_ENTITY1_ID = " + nTicketID.ToString() +
                     " and ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)COMMENTENTITYTYPE_FLAG.CCommentTypes.TICKET).ToString() + ") group by CONFIRM_FLAGS & 7";
 
                GLOBAL.SqlGetIntMap(sSql, "CONFIRM_FLAGS", "COUNT1", ref res);  

                int new1 = 0;
                int partial = 0;
                int complete = 0;

                // TryGetValue sets its out value to 0 when a key is missing, so a state with no
                // confirmations counts as 0.
                res.TryGetValue((int)FLAGS_CONFIRM.FLAGS_CONFIRM_ORDERNEW, out new1);
                res.TryGetValue((int)FLAGS_CONFIRM.FLAGS_CONFIRM_PARTIAL, out partial);
                res.TryGetValue((int)FLAGS_CONFIRM.FLAGS_CONFIRM_ORDERCOMPLETE, out complete);              
    
                // Keys other than these three are left out of the total.
                int total = new1 + partial + complete;                

                // Cell 22 shows new/partial/complete/total, e.g. 2 new, 1 partial and 0 complete
                // give "2/1/0/3".
                e.Row.Cells[22].Text = new1.ToString() + "/" + partial.ToString() + "/" + complete.ToString() + "/" + total.ToString(); 
            }
        }
    }   

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("TicketPage.aspx");
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The sort is saved under the page type name, the key LoadSortOrder reads on the next
        // first request, and the grid is then rebound.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }   
    
    protected void Button_Export_Click(object sender, EventArgs e)
    {
        // A page size of 1000000 puts up to that many rows on one page before binding, so the
        // export holds every filtered ticket rather than only the current page.
        GridView1.PageSize = 1000000; //no pagination
        GridView1.DataBind();
        GridView1.GridLines = GridLines.Both;
        GridViewExportUtil.Export("tickets.xls", GridView1);
    }

    /// <summary>
    /// Left empty so that rendering GridView1 outside the page's server form for the export doesn't
    /// throw, which the base Page version would do.
    /// </summary>
    public override void VerifyRenderingInServerForm(Control control) 	
    { 
    }

    /// <summary>
    /// When any row is ticked, only ticked rows are toggled; when none is ticked, every row is. In
    /// both cases a row's comment placeholder is toggled only when its CHILD_ID label has text, and
    /// toggling flips the current state, so an open row closes.
    /// </summary>
    protected void Button_ShowComments_Click(object sender, EventArgs e)
    {
        //first check if anything is checked
        bool bChecked = false;
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {
            GridViewRow r = GridView1.Rows[n];
            bChecked = ((CheckBox)r.FindControl("chkSelect")).Checked;                      
            // Stopping at the first ticked row leaves bChecked true if any row is ticked, and
            // false only when none is.
            if (bChecked == true) break;
        }

        //if yes, do something with selected
        //if no, all of them
        for (int n = 0; n < GridView1.Rows.Count; ++n)
        {
            GridViewRow r = GridView1.Rows[n];

            PlaceHolder ph = (PlaceHolder)r.FindControl("Expanded");
            Label l = (Label)r.FindControl("CHILD_ID");

            if (bChecked == true)
            {
                bool bCheckedThis = ((CheckBox)r.FindControl("chkSelect")).Checked;
                
                if (bCheckedThis == true)
                {
                    if (l.Text.Length > 0)
                    {
                        ph.Visible = !ph.Visible;
                    }                    
                }
            }
            else
            {
                if (l.Text.Length > 0)
                {
                    ph.Visible = !ph.Visible;
                }
            }
           
        }  
    }
}
