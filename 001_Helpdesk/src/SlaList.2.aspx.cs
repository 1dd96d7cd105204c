/*
 * Lists service level agreements in a grid and lets permitted users delete, activate or deactivate
 * the checked rows. A user is permitted when the session DBUserID is not "0" or the domain user is
 * in the iTracker_Administrator role. This test is repeated in the header setup, the per-row
 * checkbox hiding and each bulk action handler. Without a session domain name the request is
 * transferred to default.aspx. Each bulk action writes through GLOBAL, clears the SLA list cache
 * and then rebinds the grid, while confirm dialogs guard the delete links and the three bulk
 * buttons.
 */
using AjaxControlToolkit;
using System;
using System.Data;
using System.Globalization;
using System.Web;
using System.Web.Security;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class SlaList : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (Session.Contents["UserDomainName"] == null)
        {
            // Server.Transfer ends processing of this request, so the else branch runs only for a
            // session that has a domain name.
            Server.Transfer("default.aspx");
        }
        else
        {
            if (!this.IsPostBack)
            {
                // This runs only on the first request, not on postbacks, so end dates are
                // corrected once per visit rather than on every button click.
                CorrectEndDates();
            }
        }
    }

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        bool IsAdmin = false;
        if (Roles.IsUserInRole(Session["UserDomainName"].ToString(), "iTracker_Administrator"))
        {
            IsAdmin = true;
        }

        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            CheckBox chkSelect = (CheckBox)row.FindControl("chkSelect");

            // Hides the selection checkbox on every row for a user with DBUserID "0" who is not an
            // administrator. The role lookup is done once, before the loop.
            if ((Session["DBUserID"].ToString() == "0") && (!IsAdmin))
            {
                chkSelect.Visible = false;
            }
        }
    }
    protected void GridView1_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        foreach (TableCell tc in e.Row.Cells)
        {     
            if (tc.HasControls())
            {
                ImageButton imgb = (ImageButton)tc.FindControl("ID_DELETE");
                if (imgb != null)
                {
                    DataRowView drv = (DataRowView)e.Row.DataItem;
                    // The confirm text is the localized "Delete" word followed by the row's
                    // SLA_NAME in double quotes. It is passed through JavaScriptStringEncode so
                    // quotes or apostrophes in the name cannot end the script string early, and a
                    // false answer returns false to cancel the image button's postback.
                    imgb.Attributes["onclick"] = @"if (confirm('" + System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(GetGlobalResourceObject("Resource", "Delete"), CultureInfo.CurrentCulture) + " \"" + drv["SLA_NAME"] + "\"?") + @"')==false) return false;";
                }
                    
            }
        }
    }
    protected void Page_InitComplete(object sender, EventArgs e)
    {
        ListHeader1.Title = Convert.ToString(GetGlobalResourceObject("Resource", "Service Level Agreement"), CultureInfo.CurrentCulture);
        // A non-zero DBUserID or the administrator role enables the New header action. Otherwise
        // the first grid column and all four action buttons are hidden.
        if ((Session["DBUserID"].ToString() != "0") || (Roles.IsUserInRole(Session["UserDomainName"].ToString(), "iTracker_Administrator")))
        {
            ListHeader1.HeaderAction = "SlaPage.aspx";
            ListHeader1.HeaderActionTooltip = Convert.ToString(GetGlobalResourceObject("Resource", "New"), CultureInfo.CurrentCulture);
        }
        else
        {
            this.GridView1.Columns[0].Visible = false;
            Button_Insert.Visible = false;
            Button_Delete.Visible = false;
            Button_Activate.Visible = false;
            Button_Deactivate.Visible = false;
        }
        
        // The default sort key is the bare column name with no direction, which GridView1_Sorting
        // treats as ascending.
        if (ViewState["sort"] == null)
        {
            ViewState["sort"] = "SLA_NAME";
        }
    }
    protected void Page_LoadComplete(object sender, EventArgs e)
    {
        Button deleteButton = new Button();
        deleteButton = Button_Delete;
        // Returning the confirm result from OnClientClick lets Cancel stop the postback. The
        // activate and deactivate buttons below reuse the same JS_AreYouSureDelete message.
        deleteButton.OnClientClick = "return confirm('" + System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), CultureInfo.CurrentCulture)) + "')";

        Button activateButton = new Button();
        activateButton = Button_Activate;
        activateButton.OnClientClick = "return confirm('" + System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), CultureInfo.CurrentCulture)) + "')";

        Button deactivateButton = new Button();
        deactivateButton = Button_Deactivate;
        deactivateButton.OnClientClick = "return confirm('" + System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(GetGlobalResourceObject("Resource", "JS_AreYouSureDelete"), CultureInfo.CurrentCulture)) + "')";

    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // Redirects to the SLA editor only when the page validators passed.
        if (Page.IsValid)
        {
            Response.Redirect("SlaPage.aspx");
        }
    }
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Fetch the total number of deleted records.
        int TotalDeletedRecords = 0;

        bool IsAdmin = false;
        if (Roles.IsUserInRole(Session["UserDomainName"].ToString(), "iTracker_Administrator"))
        {
            IsAdmin = true;
        }

        
        // An unpermitted user leaves here with no deletion, no result label and no rebind.
        if ((Session["DBUserID"].ToString() == "0") && (!IsAdmin))
        {
            return;
        }
        else
        {
            // Walks the rows from last to first and reads the key from DataKeys at the same index
            // as the row.
            for (int i = this.GridView1.Rows.Count - 1; i >= 0; i--)
            {
                // Get the row and find the CheckBox on it.
                GridViewRow row = this.GridView1.Rows[i];
                CheckBox checkbox = (CheckBox)row.FindControl("chkSelect");

                // If the CheckBox is checked, then get its DataKey and delete the record.
                if (checkbox.Checked == true)
                {
                    GLOBAL.DeleteSla(Convert.ToInt32(this.GridView1.DataKeys[i].Value));
                    TotalDeletedRecords++;
                }
            }
        }
        
        // Show the correct number of records deleted.
        Label1.Visible = true;
        // With three checked rows, the label reads "3 " plus the localized Records Deleted text.
        Label1.Text = TotalDeletedRecords.ToString() + " " + Convert.ToString(GetGlobalResourceObject("Resource", "Records Deleted"), CultureInfo.CurrentCulture);
        
        // Cache invalidation comes before the rebind, the same order used by the activate,
        // deactivate and end-date paths.
        GLOBAL.InvalidateSlaListCache();
        GridView1.DataBind();
    }
    protected void Button_Activate_Click(object sender, EventArgs e)
    {
        bool IsAdmin = false;
        if (Roles.IsUserInRole(Session["UserDomainName"].ToString(), "iTracker_Administrator"))
        {
            IsAdmin = true;
        }
        if ((Session["DBUserID"].ToString() == "0") && (!IsAdmin))
        {
            return;
        }
        else
        {
            // iterate through the grid rows
            foreach (GridViewRow row in GridView1.Rows)
            {
                // access the CheckBox
                CheckBox cb = (CheckBox)row.FindControl("chkSelect");
                // Passes 1 as the active flag together with the current DBUserID. Rows whose
                // checkbox is not found are skipped.
                if (cb != null && cb.Checked)
                    GLOBAL.SetSlaActive(Convert.ToInt32(this.GridView1.DataKeys[row.RowIndex].Value), 1, Convert.ToString(Session["DBUserID"]));
                    
            }
        }

        GLOBAL.InvalidateSlaListCache();
        GridView1.DataBind();
    }
    protected void Button_Deactivate_Click(object sender, EventArgs e)
    {
        bool IsAdmin = false;
        if (Roles.IsUserInRole(Session["UserDomainName"].ToString(), "iTracker_Administrator"))
        {
            IsAdmin = true;
        }
        if ((Session["DBUserID"].ToString() == "0") && (!IsAdmin))
        {
            return;
        }
        else
        {

            // iterate through the grid rows
            foreach (GridViewRow row in GridView1.Rows)
            {
                // access the CheckBox
                CheckBox cb = (CheckBox)row.FindControl("chkSelect");
                // Same loop as activation, but with 0 as the flag.
                if (cb != null && cb.Checked)
                    GLOBAL.SetSlaActive(Convert.ToInt32(this.GridView1.DataKeys[row.RowIndex].Value), 0, Convert.ToString(Session["DBUserID"]));
                     
            }
        }

        GLOBAL.InvalidateSlaListCache();
        GridView1.DataBind();
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        if (ViewState["sort"] != null)
        {
            // Compares only the column part of the stored value. With "SLA_NAME" stored, clicking
            // SLA_NAME gives "SLA_NAME DESC", and clicking it again gives "SLA_NAME ASC". Clicking
            // any other column starts that column at ASC.
            if (ViewState["sort"].ToString().Split(' ')[0] == e.SortExpression.ToString())
            {
                if (ViewState["sort"].ToString().Split(' ').Length == 1 || ViewState["sort"].ToString().Split(' ')[1] == "ASC")
                {
                    ViewState["sort"] = e.SortExpression.ToString() + " DESC";
                }
                else
                {
                    // A stored DESC on the same column becomes ascending, so repeated
                    // clicks alternate DESC and ASC.
                    ViewState["sort"] = e.SortExpression.ToString() + " ASC";
                }

            }
            else
            {
                ViewState["sort"] = e.SortExpression.ToString() + " ASC";
            }
        }
        else
        {
            ViewState["sort"] = e.SortExpression.ToString() + " ASC";
        }
    }
    private void CorrectEndDates()
    {
        // Updates end dates first, then clears the SLA list cache.
        GLOBAL.UpdateSlaEndDate();
        GLOBAL.InvalidateSlaListCache();
    }
}
