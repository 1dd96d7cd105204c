/*
 * Drives a helpdesk ticket report page that has month and user filters, several grids and charts,
 * and sort state kept across postbacks. On the first request Page_Load fills the filter lists,
 * selects the current month and calls UpdateGridValues. On later postbacks a change to either list
 * calls the same method, so GridView2's layout and Chart1's title are set the same way on both
 * paths. GetSortDirection reads and normalises the sort field and direction held in view state,
 * and GridView_Sorting then stores new values. Every handler catches any exception and shows its
 * message and source in Label1.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;

public partial class ReportTickets : System.Web.UI.Page
{
    /// <summary>
    /// Sets GridView2's layout and Chart1's title from the current filter selections; it does not
    /// bind or fetch any rows itself.
    /// </summary>
    private void UpdateGridValues()
    {
        CHelpdesk o = new CHelpdesk();
        int UserID = PELRAVIOProtection.GetInt(UserList.SelectedValue);

        // A user value that converts to 0 means no single user, so column 0 is shown and the
        // footer is hidden; any other user hides that column and shows the footer.
        if (UserID == 0)
        {
            GridView2.Columns[0].Visible = true;
            GridView2.ShowFooter = false;
        }
        else
        {
            GridView2.Columns[0].Visible = false;
            GridView2.ShowFooter = true;
        }

        // Chart1 may start with no titles, so one is added before Titles[0] is written; later
        // calls reuse it and the count stays at 1.
        if (Chart1.Titles.Count == 0)
            Chart1.Titles.Add(new System.Web.UI.DataVisualization.Charting.Title());
        // The title is the description CHelpdesk looks up in the Months table for the formatted
        // month number taken from the Month list.
        Chart1.Titles[0].Text = o.FillMyLookup("description", "Months", GLOBAL.FORMAT_NUMBER(Month.SelectedValue));
        // Appends the selected month and the chart's title count to MyTrace.log in the application
        // folder on every update.
        PELRAVIOTraceLog.Write(Server.MapPath("MyTrace.log"), string.Format("upd GRID, MONTH_NO= {0}, l={1}", Month.SelectedValue, Chart1.Titles.Count.ToString()));
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            CHelpdesk o = new CHelpdesk();
            // The lists are filled only on the first request, so postbacks keep the user's
            // selections and the change handlers refresh the page instead.
            if (!IsPostBack)
            {
                // Any non-empty listtasks query value hides all three chart sections and their
                // labels, leaving only the grids.
                if (!string.IsNullOrEmpty(Request.QueryString["listtasks"]))
                {
                    LabelChart1.Visible = false;
                    Chart1.Visible = false;
                    LabelCategory.Visible = false;
                    Chart2_1.Visible = false;
                    Chart2_2.Visible = false;
                    LabelStatus.Visible = false;
                    Chart3_1.Visible = false;
                    Chart3_2.Visible = false;
                }
                AllFthIFace.FillDropdownlist(Month, GLOBAL.EMPTY_CHAR);
                // Preselects today's month, for example the value "3" in March, before
                // UpdateGridValues reads Month.SelectedValue.
                AllFthIFace.LookupSelectedValue(Month, System.DateTime.Today.Month.ToString());
                AllFthIFace.FillDropdownlist(UserList, o.FillHDUAssignedForwardTo(GLOBAL.INT_INVALID));
                
                ListHeader1.LoadIDWithGroup("REPORTTICKET");
            
                // Runs after both lists are filled because it reads the Month and UserList
                // selections.
                UpdateGridValues();
            }
 
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
            return;
        }
    }

    #region "Sorting Manangement"
    /// <summary>
    /// Stores the clicked column in SortField and, in SortDirection, the opposite of what
    /// GetSortDirection returns. For example, the first sort of a new column gets ascending back
    /// and stores descending. It changes only view state and does not rebind any grid.
    /// </summary>
    protected void GridView_Sorting(object sender, GridViewSortEventArgs e)
    {
        try
        {
            string direction = GetSortDirection(e.SortExpression);
            string sortingDirection = string.Empty;

            if (direction == GLOBAL.SORT_DESCENDING)
            {
                direction = GLOBAL.SORT_ASCENDING;
                sortingDirection = GLOBAL.SORT_ASCENDING;
            }
            else
            {
                direction = GLOBAL.SORT_DESCENDING;
                sortingDirection = GLOBAL.SORT_DESCENDING;
            }

            // GetSortDirection has already written SortDirection, so this assignment replaces that
            // value.
            SortDirection = direction;
            SortField = e.SortExpression;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
            return;
        }

        return;
    }

    protected void GridView_Sorted(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// The getter calls ToString on the stored entry directly, so a value must be assigned before
    /// it is read; GetSortDirection assigns one before its first read.
    /// </summary>
    public string SortDirection
    {
        get { return ViewState["SortDirection"].ToString(); }
        set { ViewState["SortDirection"] = value; }
    }

    public string SortField
    {
        get { return ViewState["SortField"].ToString(); }
        set { ViewState["SortField"] = value; }
    }

    /// <summary>
    /// Normalises the stored state first and then picks a direction for column.
    /// </summary>
    private string GetSortDirection(string column)
    {
        // By default, set the sort direction to ascending.
        string sortDirection = GLOBAL.SORT_ASCENDING;

        // Convert.ToString turns a missing entry into an empty string, which the next line
        // replaces with descending. A change of column also resets the stored direction to
        // descending.
        SortDirection = Convert.ToString(ViewState["SortDirection"]);
        if (SortDirection.Length <= 0) SortDirection = GLOBAL.SORT_DESCENDING;
        if (column != Convert.ToString(ViewState["SortField"]))
        {
            SortDirection = GLOBAL.SORT_DESCENDING;
        }
        // Retrieve the last column that was sorted.
        string sortExpression = ViewState["SortField"] as string;

        // On the very first sort SortField has never been stored, so the cast gives null and the
        // ascending default is returned. A different column also returns that default.
        if (sortExpression != null)
        {
            // Check if the same column is being sorted.
            // Otherwise, the default value can be returned.
            if (sortExpression == column)
            {
                // Here the stored direction is never null, because the lines above have just
                // written it; descending gives ascending and any other value gives descending.
                string lastDirection = ViewState["SortDirection"] as string;
                if ((lastDirection != null) && (lastDirection == GLOBAL.SORT_DESCENDING))
                {
                    sortDirection = GLOBAL.SORT_ASCENDING;
                }
                else
                {
                    sortDirection = GLOBAL.SORT_DESCENDING;
                }
            }
        }
    
        return sortDirection;
    }
    #endregion

    #region "Control Events"
    /// <summary>
    /// Hides only the first data row of GridView1 as rows are created; header, footer and later
    /// rows stay visible.
    /// </summary>
    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        try
        {
            if (e.Row.RowType == DataControlRowType.DataRow && e.Row.RowIndex == 0)
                e.Row.Visible = false;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
            return;
        }
    }

    /// <summary>
    /// Only moves the edit index to the requested row; nothing here rebinds the grid.
    /// </summary>
    protected void GridView1_RowEditing(object sender, GridViewEditEventArgs e)
    {
        try
        {
            GridView1.EditIndex = e.NewEditIndex;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
        }
    }

    /// <summary>
    /// Same first-row hiding as GridView1, applied to GridView2.
    /// </summary>
    protected void GridView2_RowCreated(object sender, GridViewRowEventArgs e)
    {
        try
        {
            if (e.Row.RowType == DataControlRowType.DataRow && e.Row.RowIndex == 0)
                e.Row.Visible = false;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
            return;
        }
    }

    protected void GridView2_RowEditing(object sender, GridViewEditEventArgs e)
    {
        try
        {
            GridView2.EditIndex = e.NewEditIndex;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
        }
    }

    /// <summary>
    /// Same first-row hiding, applied to GridView3.
    /// </summary>
    protected void GridView3_RowCreated(object sender, GridViewRowEventArgs e)
    {
        try
        {
            if (e.Row.RowType == DataControlRowType.DataRow && e.Row.RowIndex == 0)
                e.Row.Visible = false;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
            return;
        }
    }

    protected void GridView3_RowEditing(object sender, GridViewEditEventArgs e)
    {
        try
        {
            GridView3.EditIndex = e.NewEditIndex;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
        }
    }

    /// <summary>
    /// Both filter lists lead to UpdateGridValues, so a change to either one reapplies the column,
    /// footer and title rules.
    /// </summary>
    protected void Month_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            UpdateGridValues();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
        }
    }

    protected void UserList_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            UpdateGridValues();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = ex.Message + GLOBAL.EMPTY_CHAR + ex.Source;
        }
    }
    #endregion
}
