/*
 * Handles the ticket list page's events: first-request setup, row formatting and click-to-select,
 * sorting, bulk actions on rows whose chkSelect box is checked, export and comment expansion. Most
 * work goes to static GLOBAL helpers, which act on GridView1 when SwitchView.SelectedViewIndex is
 * 0 and on GLOBAL.TicketDataGrid otherwise. Most bulk handlers check
 * IdentityProvider.IsAdminLevel("TicketAdmin") before changing data, journal the checked rows, and
 * then call GLOBAL.UpdateSearchKeywords. Ticket IDs come from each row's first data key value.
 */
using System;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;
using System.Data.SqlClient;


using Microsoft.VisualBasic;

using FredCK.FCKeditorV2;


public partial class TicketList : System.Web.UI.Page
{
    /// <summary>
    /// Only on the first request is the archive-view flag passed to ToggleArchiveButton; on
    /// postbacks the buttons keep the visibility restored from view state.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
            GLOBAL.ToggleArchiveButton(this, GLOBAL.GetArchiveView());
        }
    }

    protected override void OnLoadComplete(EventArgs e)
    {
    }

    /// <summary>
    /// On postbacks GLOBAL.ClearHDNValues runs just before the page renders, so whatever it changes
    /// appears in this response's output.
    /// </summary>
    protected override void Render(System.Web.UI.HtmlTextWriter writer)
    {
        #region Clear history on bookmarks
        if (Page.IsPostBack)
        {
            GLOBAL.ClearHDNValues(Page);
        }
        
        //Call the render subroutine when your page is complete
        base.Render(writer);
        #endregion
    }

    #region Events

    #region Functions

    /// <summary>
    /// Marks the selected row with the HighlightRow class; RowCreated also runs when rows are
    /// rebuilt on postbacks.
    /// </summary>
    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        GridView gv = (GridView)sender;

        if (gv.SelectedIndex == e.Row.RowIndex)
        {
            e.Row.CssClass = "HighlightRow";
        }
    }

    /// <summary>
    /// Formats each row as it binds. Rows with an index below 0, such as the header and footer, get
    /// a pointer cursor and the sort-indicator scripts. Data rows get a click-to-select postback,
    /// the expand state and a status highlight. The DUE label is then rewritten into hours, days or
    /// an overdue notice.
    /// </summary>
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        int ItemStatus = 0;
        int nRowIndex = e.Row.RowIndex;
        int nColCount = e.Row.Cells.Count;
        GridView MyGridView1 = (GridView)sender;

        if (nRowIndex < 0)
        {
            for (int i=0;i < nColCount;i++)
            {
                e.Row.Cells[i].Attributes.CssStyle.Add("cursor", "pointer");
                e.Row.Cells[i].Attributes.Add("OnMouseOver", "IndicateSortable()");
                e.Row.Cells[i].Attributes.Add("OnMouseOut", "IndicateNonSortable()");
            }
        }

        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            for (int i = 0; i < nColCount; i++)
            {
                // Every cell posts back Select$ plus the row's DataItemIndex, registered for event
                // validation, so a click anywhere in the row runs the grid's select command.
                e.Row.Cells[i].Attributes.Add("onclick", this.Page.ClientScript.GetPostBackClientHyperlink(this.GridView1, "Select$" + e.Row.DataItemIndex.ToString(), true));
            }

            HiddenField ChildHdn = (HiddenField)e.Row.FindControl("ChildHdn");
            ImageButton ButtonExpand = (ImageButton)e.Row.FindControl("ButtonExpand");
            // The expand button becomes visible only when the row has a ChildHdn hidden field with
            // a non-empty value.
            if (ChildHdn != null && ButtonExpand != null && ChildHdn.Value != "")
            {
                ButtonExpand.Visible = true;
            }




            Label ITEMSTATUS_ID1 = (Label)e.Row.FindControl("ITEMSTATUS_ID");
            PlaceHolder Expanded1 = (PlaceHolder)e.Row.FindControl("Expanded");

            // The ITEMSTATUS_ID label was filled by its own DataBinding handler when the row
            // bound, before this event; Convert.ToInt32 throws if its text is not a number.
            ItemStatus = Convert.ToInt32(ITEMSTATUS_ID1.Text);

            // The first data key value is the ticket ID, and rows whose key is DBNull skip this
            // check. When GLOBAL.IsTicketExpanded returns a positive number, the Expanded
            // placeholder is shown and the expand button switches to the collapse picture.
            if (MyGridView1.DataKeys[e.Row.RowIndex].Values.Count > 0)
            {
                if (MyGridView1.DataKeys[e.Row.RowIndex].Values[0] != DBNull.Value)
                {
                    if (GLOBAL.IsTicketExpanded((int)MyGridView1.DataKeys[e.Row.RowIndex].Values[0]) > 0)
                    {
                        Expanded1.Visible = true;

                        ImageButton ImageButtonExpand = (ImageButton)e.Row.FindControl("ButtonExpand");

                        if (ImageButtonExpand != null)
                        {
                            ImageButtonExpand.ImageUrl = "~/images/collapse.gif";
                        }
                    }
                }
            }

            GLOBAL.SetHighlight(e, ItemStatus);
        }



        // Rows without a DUE label, such as the header and footer, stop here.
        if (e.Row.FindControl("DUE") == null) return;

        //due hours if the ticket is not closed
        int Hrs = 0;

        Label DUE = (Label)e.Row.FindControl("DUE");
        // The raw DUE value is read again from the data item and parsed as int; a DBNull value
        // converts to an empty string and makes int.Parse throw.
        Hrs = int.Parse(DataBinder.Eval(e.Row.DataItem, "DUE").ToString());

        // For zero or more hours, the text is first the number plus the Hours resource; that
        // number is parsed back out, increased by 1 and counted in whole days. DUE 47 gives 48,
        // and 48 / 24 = 2 shows 2 plus the Days resource. DUE 30 gives 31 / 24 = 1 with the Day
        // resource. DUE 10 gives 11 / 24 = 0, so the hours text stays.
        if (Hrs >= 0)
        {
            DUE.Text = Hrs.ToString() + " " + Resources.Resource.Hours;
            int nParsedValue = 0;
            if (Int32.TryParse(DUE.Text.Split(new char[] { ' ' })[0], out nParsedValue))
            {
                if (nParsedValue >= 0)
                {
                    Hrs = nParsedValue + 1;
                }
            }



            if (Hrs / 24 >= 2)
            {
                DUE.Text = (Hrs / 24).ToString() + " " + Resources.Resource.Days;
            }
            else
            {
                if (Hrs / 24 == 1)
                {
                    DUE.Text = (Hrs / 24).ToString() + " " + Resources.Resource.Day;
                }
            }
        }
        else
        {
            // Overdue tickets: the absolute hours plus 1 are divided by 24 and truncated. DUE -50
            // gives 51 / 24 = 2.125, truncated to 2, shown as Overdue 2 Days. DUE -30 gives 1,
            // shown with Day. DUE -10 gives 0, so only the Overdue text is shown.
            Hrs = (int)((double)(Math.Abs(Hrs) + 1) / 24);
            if (Hrs >= 2)
            {
                DUE.Text = Resources.Resource.Overdue + " " + Hrs.ToString() + " " + Resources.Resource.Days;
            }
            else
            {
                if (Hrs >= 1)
                {
                    DUE.Text = Resources.Resource.Overdue + " " + Hrs.ToString() + " " + Resources.Resource.Day;
                }
                else
                {
                    DUE.Text = Resources.Resource.Overdue;
                }
            }
        }
    }

    /// <summary>
    /// The sort itself is not cancelled; the first view clears and hides the error label, and any
    /// other view shows a fixed message in it.
    /// </summary>
    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        if (SwitchView.SelectedViewIndex == 0)
        {
            Label1.Visible = false;
            Label1.Text = "";
        }
        else
        {
            Label1.Visible = true;
            Label1.Text = "NOT IMPLEMENTED YET";
        }
    }
    #endregion

    #region Buttons

    /// <summary>
    /// Deletes the checked tickets of the active grid. With CheckBox_ReallyDelete checked it uses
    /// ReallyDeleteTickets and leaves the failure count at 0. Otherwise DeleteTickets also receives
    /// the UseLocalFolder and LocalFolder settings and fills nFailedTickets. Status and error
    /// labels are set only for non-zero counts.
    /// </summary>
    public void Perform_Delete()
    {
        int nDeletedTickets = 0;
        int nFailedTickets = 0;


        if (CheckBox_ReallyDelete.Checked) //only deletion from database
        {
            nDeletedTickets = SwitchView.SelectedViewIndex == 0 ? GLOBAL.ReallyDeleteTickets(GridView1) : GLOBAL.ReallyDeleteTickets(GLOBAL.TicketDataGrid);
        }
        else //archive
        {
            if (SwitchView.SelectedViewIndex == 0)
            {
                nDeletedTickets = GLOBAL.DeleteTickets(
                    GridView1, ref nFailedTickets, 
                    System.Configuration.ConfigurationManager.AppSettings["UseLocalFolder"], 
                    System.Configuration.ConfigurationManager.AppSettings["LocalFolder"]);
            }
            else
            {
                nDeletedTickets = GLOBAL.DeleteTickets(GLOBAL.TicketDataGrid, 
                    ref nFailedTickets, 
                    System.Configuration.ConfigurationManager.AppSettings["UseLocalFolder"], 
                    System.Configuration.ConfigurationManager.AppSettings["LocalFolder"]);
            }
        }
        

        // Resetting the checkbox means a database-only deletion has to be chosen again for the
        // next delete.
        CheckBox_ReallyDelete.Checked = false;


        if (nDeletedTickets > 0)
        {
            GLOBAL.SetStatusLabel(nDeletedTickets.ToString() + " " + Resources.Resource.Tickets_Deleted);
        }

        if (nFailedTickets > 0)
        {
            GLOBAL.SetErrorLabel(GLOBAL.CreateErrorString(Resources.Resource.Tickets_Not_Deleted, nFailedTickets));
        }
    }

    /// <summary>
    /// For TicketAdmin level only, journals each checked row of GridView1 with
    /// JOURNAL_REASON_DELETE and the session user, then deletes. When GetMultiSelectedState returns
    /// false, CheckBox_ReallyDelete is forced on, so Perform_Delete takes the ReallyDeleteTickets
    /// branch. UpdateSearchKeywords runs whether or not the admin check passed.
    /// </summary>
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            GridView MyGridView1 = GridView1;


            /*journaling*/
            foreach (GridViewRow gvr in MyGridView1.Rows)
            {
                CheckBox CheckBox_Delete1 = (CheckBox)gvr.FindControl("chkSelect");
                if (CheckBox_Delete1 != null)
                {
                    if (CheckBox_Delete1.Checked == true)
                    {
                        // The unboxing casts need the row's first data key and Session USER_ID to
                        // hold ints; any other value throws InvalidCastException.
                        GLOBAL.SaveJournal(
                            (int)GridView1.DataKeys[gvr.RowIndex].Values[0],
                            (int)HttpContext.Current.Session["USER_ID"],
                            "JOURNAL_REASON_DELETE",
                            "",
                            "");
                        GLOBAL.SetAssignedHasUpdatedState((int)gvr.RowIndex);
                    }
                }
            }
            /*end journaling*/



            if (!this.GetMultiSelectedState())
            {
                CheckBox_ReallyDelete.Checked = true;
            }



            Perform_Delete();
        }

        GLOBAL.UpdateSearchKeywords();
    }


    /// <summary>
    /// Archives the checked tickets of the active grid, chosen as in Perform_Delete and passed with
    /// the local-folder settings. Successes are reported with the Done resource and failures with
    /// the count set through nFailedTickets.
    /// </summary>
    public void Perform_ToArchive()
    {
        int nRetVal = 0;
        int nFailedTickets = 0;
        GridView MyGridView = this.GridView1;
        if (SwitchView.SelectedViewIndex > 0)
        {
            MyGridView = GLOBAL.TicketDataGrid;
        }

        nRetVal = GLOBAL.ToArchive(MyGridView, 
            ref nFailedTickets,
            System.Configuration.ConfigurationManager.AppSettings["UseLocalFolder"],
            System.Configuration.ConfigurationManager.AppSettings["LocalFolder"]);

        if (nRetVal > 0)
        {
            GLOBAL.SetStatusLabel(nRetVal.ToString() + " " + Resources.Resource.Done);
        }

        if (nFailedTickets > 0)
        {
            GLOBAL.SetErrorLabel(GLOBAL.CreateErrorString(Resources.Resource.Tickets_Not_Archived, nFailedTickets));
        }
    }

    protected void Button_ToArchive_Click(object sender, EventArgs e)
    {
        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            Perform_ToArchive();
        }

        GLOBAL.UpdateSearchKeywords();
    }

    /// <summary>
    /// Restores archived tickets on the active grid through GLOBAL.RestoreObject; counting and
    /// reporting follow Perform_ToArchive.
    /// </summary>
    public void Perform_FromArchive()
    {
        int nRetVal = 0;
        int nFailedTickets = 0;

        GridView MyGridView = this.GridView1;
        if (SwitchView.SelectedViewIndex > 0)
        {
            MyGridView = GLOBAL.TicketDataGrid;
        }

        nRetVal = GLOBAL.RestoreObject(MyGridView, ref nFailedTickets);

        if (nRetVal > 0)
        {
            GLOBAL.SetStatusLabel(nRetVal.ToString() + " " + Resources.Resource.Done);
        }

        if (nFailedTickets > 0)
        {
            GLOBAL.SetErrorLabel(GLOBAL.CreateErrorString(Resources.Resource.Tickets_Not_Restored, nFailedTickets));
        }
    }

    protected void Button_FromArchive_Click(object sender, EventArgs e)
    {
        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            Perform_FromArchive();
        }

        GLOBAL.UpdateSearchKeywords();
    }

    /// <summary>
    /// Calls an export method by reflection on the object from GLOBAL.GetExternalClass. The method
    /// name comes from the TicketsExportMethod setting, and the method must be public and static.
    /// Its arguments are, in order, the Attributes setting, the string Tickets, the CurrentCulture
    /// setting and the session USER_ID. Nothing happens when no object is returned.
    /// </summary>
    protected void Button_Export_Click(object sender, EventArgs e)
    {
        object objClass = GLOBAL.GetExternalClass();

        if (objClass != null)
        {
            object[] parameters = new object[4];

            parameters[0] = System.Configuration.ConfigurationManager.AppSettings["Attributes"];
            parameters[1] = "Tickets";
            parameters[2] = System.Configuration.ConfigurationManager.AppSettings["CurrentCulture"];
            parameters[3] = HttpContext.Current.Session["USER_ID"];

            objClass.GetType().InvokeMember(System.Configuration.ConfigurationManager.AppSettings["TicketsExportMethod"], System.Reflection.BindingFlags.InvokeMethod | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public, null, objClass, parameters);
        }
    }

    /// <summary>
    /// Non-admins stay on the page; for admins Response.Redirect ends the current response.
    /// </summary>
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            Response.Redirect("TicketPage.aspx");
        }
    }
    #endregion

    #region AdminLoginEvent

    /// <summary>
    /// Applies the bulk-attribute panel to each checked row of GridView1. Each value is 0 when its
    /// checkbox is unchecked, otherwise the drop-down's SelectedIndex + 1: the third item sends 3,
    /// and an empty list (SelectedIndex -1) also sends 0. The summed GLOBAL.SetTicketAttributes
    /// results go to the status label. An exception stops the loop, sets the error label and is
    /// logged, with a second message if logging fails.
    /// </summary>
    public void SetAttributes_Click()
    {
        //CheckBoxes
        int nAdmin = CheckBox_Admin.Checked ? AdminList.SelectedIndex + 1 : 0;
        int nTeam = CheckBox_Team.Checked ? TeamList.SelectedIndex + 1 : 0;
        int nStatus = CheckBox_Status.Checked ? StatusList.SelectedIndex + 1 : 0;
        int nCategory = CheckBox_Category.Checked ? CategoryList.SelectedIndex + 1 : 0;
        int nPriority = CheckBox_Priority.Checked ? PriorityList.SelectedIndex + 1 : 0;
        int nChannel = CheckBox_Channel.Checked ? ChannelList.SelectedIndex + 1 : 0;
        int nAffectedRows = 0;
        int TICKET_ID = 0;


        try
        {
            foreach (GridViewRow gvr in GridView1.Rows)
            {
                CheckBox CheckBox1 = (CheckBox)gvr.FindControl("chkSelect");

                if (CheckBox1 != null)
                {
                    if (CheckBox1.Checked == true)
                    {
                        TICKET_ID = 0;
                        // A null key leaves TICKET_ID at 0; a DBNull key is not null and fails the
                        // int cast.
                        if (GridView1.DataKeys[gvr.RowIndex].Values[0] != null)
                        {
                            TICKET_ID = (int)GridView1.DataKeys[gvr.RowIndex].Values[0];
                        }



                        nAffectedRows += GLOBAL.SetTicketAttributes(
                            TICKET_ID,
                            nAdmin,
                            nTeam,
                            nStatus,
                            nCategory,
                            nPriority,
                            nChannel,
                            (int)HttpContext.Current.Session["USER_ID"]);
                    }
                }
            }

            GLOBAL.SetStatusLabel("[" + nAffectedRows.ToString() + "] " + Resources.Resource.Updated.ToLower());
        }
        catch (Exception exc)
        {
            GLOBAL.SetErrorLabel(Resources.Resource.Errors_Occored);

            if (!GLOBAL.LogEvent(exc.ToString()))
            {
                GLOBAL.SetErrorLabel(Resources.Resource.Event_Log_Error);
            }
        }


        GLOBAL.UpdateSearchKeywords();
    }

    /// <summary>
    /// When at least one attribute checkbox is ticked, each checked row is journaled with
    /// JOURNAL_REASON_UPDATE. This step does not depend on the admin check below, which gates only
    /// the attribute update.
    /// </summary>
    protected void Button_SetAttributes_Click(object sender, EventArgs e)
    {
        /*journaling*/
        if (CheckBox_Admin.Checked == true || 
            CheckBox_Team.Checked == true || 
            CheckBox_Status.Checked == true || 
            CheckBox_Category.Checked == true || 
            CheckBox_Priority.Checked == true || 
            CheckBox_Channel.Checked == true)
        {
            foreach (GridViewRow gvr in GridView1.Rows)
            {
                CheckBox CheckBox_Delete1 = (CheckBox)gvr.FindControl("chkSelect");
                if (CheckBox_Delete1 != null)
                {
                    if (CheckBox_Delete1.Checked == true)
                    {
                        GLOBAL.SaveJournal(
                            (int)GridView1.DataKeys[gvr.RowIndex].Values[0],
                            (int)HttpContext.Current.Session["USER_ID"],
                            "JOURNAL_REASON_UPDATE",
                            "",
                            "");
                        GLOBAL.SetAssignedHasUpdatedState((int)gvr.RowIndex);
                    }
                }
            }
        }
        /*end journaling*/

        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            SetAttributes_Click();
        }
    }

    /// <summary>
    /// Rewrites every row of GLOBAL.TicketDataGrid through GLOBAL.UpdateTicket, checked or not. For
    /// each ticket ID it fetches the group action and the current subject, description, org unit,
    /// admin, team, status, category, priority and channel. It passes them back with
    /// JOURNAL_REASON_UPDATE, a default DateTime and the session user. Search keywords are updated
    /// once after the loop.
    /// </summary>
    public void SetMultiTicketAttributes()
    {
        int SaveAction = 0;

        int TICKET_ORGUNIT_ID = 0;
        int TICKET_ORGUNIT_USER_ID = 0;

        int TICKET_ADMIN_ID = 0;
        int TICKET_TEAM_TEAM_ID = 0;

        int TICKET_ITEM_STATUS_ID = 0;
        int TICKET_ITEM_CATEGORY_ID = 0;
        int TICKET_ITEM_PRIORITY_ID = 0;
        int TICKET_ITEM_CHANNEL_ID = 0;
        int TICKET_JOURNAL_REASON = 0;
        string TICKET_SUBJECT = "";
        string TICKET_DESC = "";

        GridView MyGridView = GLOBAL.TicketDataGrid;
        foreach (GridViewRow gvr in MyGridView.Rows)
        {
            int TICKETID = (int)MyGridView.DataKeys[gvr.RowIndex].Values[0];

            SaveAction = GLOBAL.GetTicketGroupActions(TICKETID);



            TICKET_ORGUNIT_ID = GLOBAL.GetTicketOrgUnitIDByTicketID(TICKETID);
            TICKET_ORGUNIT_USER_ID = GLOBAL.GetTicketOrgUnitUserIDByTicketID(TICKETID);

            TICKET_ADMIN_ID = GLOBAL.GetTicketAdminIDByTicketID(TICKETID);
            TICKET_TEAM_TEAM_ID = GLOBAL.GetTicketTeamTeamIDByTicketID(TICKETID);

            TICKET_ITEM_STATUS_ID = GLOBAL.GetTicketItemStatusIDByTicketID(TICKETID);
            TICKET_ITEM_CATEGORY_ID = GLOBAL.GetTicketItemCategoryIDByTicketID(TICKETID);
            TICKET_ITEM_PRIORITY_ID = GLOBAL.GetTicketItemPriorityIDByTicketID(TICKETID);
            TICKET_ITEM_CHANNEL_ID = GLOBAL.GetTicketItemChannelIDByTicketID(TICKETID);
            TICKET_JOURNAL_REASON = GLOBAL.JOURNAL_REASON_UPDATE;

            TICKET_SUBJECT = GLOBAL.GetTicketSubjectByTicketID(TICKETID);
            TICKET_DESC = GLOBAL.GetTicketDescriptionByTicketID(TICKETID);





            // Argument order matters: the journal reason comes before the channel ID in this call.
            GLOBAL.UpdateTicket(
                TICKETID,
                SaveAction,
                TICKET_SUBJECT,
                TICKET_DESC,
                TICKET_ORGUNIT_ID,
                TICKET_ORGUNIT_USER_ID,
                TICKET_ADMIN_ID,
                TICKET_TEAM_TEAM_ID,
                TICKET_ITEM_STATUS_ID,
                TICKET_ITEM_CATEGORY_ID,
                TICKET_ITEM_PRIORITY_ID,
                TICKET_JOURNAL_REASON,
                TICKET_ITEM_CHANNEL_ID,
                new DateTime(),
                (int)HttpContext.Current.Session["USER_ID"]
                );
        }

        GLOBAL.UpdateSearchKeywords();
    }

    protected void Button_EditOpenTickets_Click(object sender, EventArgs e)
    {
        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            SetMultiTicketAttributes();
        }
    }
    #endregion

    #region Button_RunMacro
    /// <summary>
    /// Runs the macro named by the clicked button's CommandArgument on every row of the active
    /// grid. It sums GLOBAL.ExecuteMacro results for tickets where SetMacroState returns true.
    /// Journal entries are written only when at least one macro ran, the macro is not FORWARD and
    /// the request is authenticated. They cover the checked rows of GridView1 and carry the macro
    /// name.
    /// </summary>
    protected void Button_RunMacro_Click(object sender, EventArgs e)
    {
        if (IdentityProvider.IsAdminLevel("TicketAdmin"))
        {
            int nDone = 0;
            Button MyButton1 = (Button)sender;

            //starts editing

            GridView MyGridView = SwitchView.SelectedViewIndex == 0 ? this.GridView1 : GLOBAL.TicketDataGrid;
            foreach (GridViewRow gvr in MyGridView.Rows)
            {

                int nTicketID = (int)MyGridView.DataKeys[gvr.RowIndex].Values[0];

                if (GLOBAL.SetMacroState(MyButton1.CommandArgument, nTicketID))
                {
                    nDone += GLOBAL.ExecuteMacro(MyButton1.CommandArgument, nTicketID);
                }
            }
            

            if ((nDone > 0) && (MyButton1.CommandArgument != "FORWARD"))
            {
                /*journaling*/
                if (Request.IsAuthenticated)
                {
                    foreach (GridViewRow gvr in GridView1.Rows)
                    {
                        CheckBox CheckBox_Delete1 = (CheckBox)gvr.FindControl("chkSelect");
                        if (CheckBox_Delete1 != null)
                        {
                            if (CheckBox_Delete1.Checked == true)
                            {
                                GLOBAL.SaveJournal(
                                    (int)GridView1.DataKeys[gvr.RowIndex].Values[0],
                                    (int)HttpContext.Current.Session["USER_ID"],
                                    "JOURNAL_REASON_UPDATE",
                                    MyButton1.CommandArgument,
                                    "");
                                GLOBAL.SetAssignedHasUpdatedState((int)gvr.RowIndex);
                            }
                        }
                    }
                }
                /*end journaling*/
            }
        }

        GLOBAL.UpdateSearchKeywords();
    }
    #endregion

    #region ButtonShowComments

    /// <summary>
    /// Toggles the session's ExpandComments flag and rebinds the grids. When GLOBAL.CheckViewState
    /// reports true the flag becomes 1; otherwise it flips from 1 to 0 or from 0 to 1, and the
    /// stored value must already be an int. GridView1 and GridViewCalendar are rebound when
    /// BaseView.GetBaseViewState is true, otherwise GLOBAL.TicketDataGrid.
    /// </summary>
    public void ButtonShowComments_Click()
    {
        if (GLOBAL.CheckViewState("ExpandComments"))
        {
            Session["ExpandComments"] = 1;
        }
        else
        {
            Session["ExpandComments"] = 1 - (int)Session["ExpandComments"];
        }

        if (BaseView.GetBaseViewState())
        {
            GridView1.DataBind();
            GridViewCalendar.DataBind();
        }
        else
        {
            GLOBAL.TicketDataGrid.DataBind();
        }
    }

    protected void Button_ShowComments_Click(object sender, EventArgs e)
    {
        ButtonShowComments_Click();
    }
    #endregion

    #region GridViewButtons

    /// <summary>
    /// Handles the Shadow and Expand row commands. Both cast the command source to Button, find the
    /// row's controls through it and toggle a placeholder and the expand picture. They then select
    /// the row whose index is the command argument and rebind. Any exception sets the error label,
    /// is logged and ends the handler.
    /// </summary>
    protected void GridView1_RowCommand(object sender, GridViewCommandEventArgs e)
    {
        Button MyButton1;
        PlaceHolder Expanded1;
        ImageButton ButtonExpand;

        GridView MyGridView1 = (GridView)sender;

        if (e.CommandName == "Shadow")
        {
            MyButton1 = (Button)e.CommandSource;
            Expanded1 = (PlaceHolder)MyButton1.FindControl("Expanded");
            ButtonExpand = (ImageButton)MyButton1.FindControl("ButtonExpand");

            try
            {
                if (Expanded1.Visible == true)
                {
                    Expanded1.Visible = false;

                    if (ButtonExpand != null)
                    {
                        ButtonExpand.ImageUrl = "~/images/expand.gif";
                    }       
                }
                else
                {
                    Expanded1.Visible = true;

                    if (ButtonExpand != null)
                    {
                        ButtonExpand.ImageUrl = "~/images/collapse.gif";
                    }
                }

                // Selecting the row before rebinding lets RowCreated give it the HighlightRow
                // class.
                MyGridView1.SelectedIndex = Convert.ToInt32(e.CommandArgument);
                MyGridView1.DataBind();
            }
            catch (Exception exc)
            {
                GLOBAL.SetErrorLabel(Resources.Resource.Errors_Occored);

                if (!GLOBAL.LogEvent(exc.ToString()))
                {
                    GLOBAL.SetErrorLabel(Resources.Resource.Event_Log_Error);
                }
                return;
            }
        }
        else
            if (e.CommandName == "Expand")
            {
                MyButton1 = (Button)e.CommandSource;
                Expanded1 = (PlaceHolder)MyButton1.FindControl("Expanded");
                ButtonExpand = (ImageButton)MyButton1.FindControl("ButtonExpand");
                PlaceHolder Expanded_Placeholder01 = (PlaceHolder)MyButton1.FindControl("Expanded_Placeholder01");

                try
                {
                    if (Expanded_Placeholder01.Visible == true)
                    {
                        Expanded_Placeholder01.Visible = false;
                        if (ButtonExpand != null)
                        {
                            ButtonExpand.ImageUrl = "~/images/expand.gif";
                        }
                    }
                    else
                    {
                        Expanded_Placeholder01.Visible = true;
                        if (ButtonExpand != null)
                        {
                            ButtonExpand.ImageUrl = "~/images/collapse.gif";
                        }

                        // On expand, ListColumns.ascx is loaded and its first GridView is reused
                        // as the comment grid, with columns, paging and sorting set here. Its data
                        // comes from GLOBAL.GetTicketComments for the ticket whose key is found
                        // through the command argument. The user control is then added to the
                        // Expanded placeholder.
                        Control ListColumns = this.LoadControl("ListColumns.ascx");
                        GridView MyGridView = FindGridView(ListColumns);
                        MyGridView.ID = "Expanded_Ticket_GridView_1";

                        MyGridView.AutoGenerateColumns = false;
                        MyGridView.ShowHeader = true;
                        MyGridView.AllowSorting = false;
                        MyGridView.AllowPaging = false;
                        MyGridView.ShowFooter = false;
                        MyGridView.DataSource = null;
                        MyGridView.DataKeyNames = new string[] { "COMMENT_ID" };


                        DataSet DataSet = GLOBAL.GetTicketComments(4, true, Convert.ToInt32(MyGridView1.DataKeys[Convert.ToInt32(e.CommandArgument)].Values[0]));

                        // A null DataSet leaves DataSource null, so binding produces an empty
                        // grid.
                        if (DataSet != null)
                        {
                            MyGridView.DataSource = DataSet.Tables[0].DefaultView;
                        }

                        // The handler is attached before DataBind so the column headers are set as
                        // this binding starts.
                        MyGridView.DataBinding += new EventHandler(MyGridView_DataBinding);

                        MyGridView.DataBind();

                        Expanded1.Controls.Add(ListColumns);
                    }

                    MyGridView1.SelectedIndex = Convert.ToInt32(e.CommandArgument);
                    MyGridView1.DataBind();
                }
                catch (Exception exc)
                {
                    GLOBAL.SetErrorLabel(Resources.Resource.Errors_Occored);

                    if (!GLOBAL.LogEvent(exc.ToString()))
                    {
                        GLOBAL.SetErrorLabel(Resources.Resource.Event_Log_Error);
                    }
                    return;
                }
            }
    }

    /// <summary>
    /// Searches depth-first in control order, checking each child and then its descendants before
    /// the next sibling; returns the first GridView found, or null when there is none.
    /// </summary>
    private static GridView FindGridView(Control parent)
    {
        foreach (Control child in parent.Controls)
        {
            GridView grid = child as GridView;
            if (grid == null)
            {
                grid = FindGridView(child);
            }
            if (grid != null)
            {
                return grid;
            }
        }
        return null;
    }

    /// <summary>
    /// Sets localized header texts and sort expressions on the first four columns of the comment
    /// grid, clearing both on the fourth; the grid needs at least four columns or the indexer
    /// throws.
    /// </summary>
    void MyGridView_DataBinding(object sender, EventArgs e)
    {
        GridView CurrentComments = (GridView)sender;
        CurrentComments.Columns[0].HeaderText = Resources.Resource.Date;
        CurrentComments.Columns[0].SortExpression = "COMMENT_DATE";
        CurrentComments.Columns[1].HeaderText = Resources.Resource.Comment;
        CurrentComments.Columns[1].SortExpression = "COMMENT_TEXT";
        CurrentComments.Columns[2].HeaderText = Resources.Resource.User;
        CurrentComments.Columns[2].SortExpression = "USER_USERNAME";
        CurrentComments.Columns[3].HeaderText = "";
        CurrentComments.Columns[3].SortExpression = "";
    }
    #endregion

    #endregion
}
