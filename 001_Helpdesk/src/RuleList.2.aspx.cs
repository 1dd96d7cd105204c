/*
 * Shows a grid of rules fed by ObjectDataSource1 and attaches client-side script hooks to the
 * page. Page_Load first restores the sort column and direction from ViewState. On postback it
 * copies the header's hidden filter values into the data source's select parameters. It then links
 * the list header to both the data source and the grid. Sorting flips the direction and saves both
 * values back to ViewState for the next request.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;


public partial class RuleList : System.Web.UI.Page
{
    /// <summary>
    /// Reset on each request and rebuilt by InitVariables, defaulting to RULE_NAME ascending when
    /// ViewState holds nothing.
    /// </summary>
    string SortColumn;
    string SortDirection;

    protected void Page_Load(object sender, EventArgs e)
    {
        InitVariables();
        // Filters are read only on postback, since the hidden fields carry values posted back from
        // the browser.
        if (Page.IsPostBack) restoreSettings();
        
        ListHeader1.DataSourceObject = ObjectDataSource1;
        ListHeader1.DataBindControl = GridView1;
        
    }
    private void InitVariables()
    {
        if (ViewState["SortColumn"] != null)
            SortColumn = (string)ViewState["SortColumn"];
        else
            SortColumn = @"RULE_NAME";

        if (ViewState["SortDirection"] != null)
            SortDirection = (string)ViewState["SortDirection"];
        else if (SortColumn == "RULE_STATUS")
            SortDirection = "DESC";
        else
            SortDirection = "ASC";
        
        OrgUnitList.Attributes.Add("onchange", "CheckBox_Warning();");
    }
    private void restoreSettings()
    {
        // Assumes the header holds controls with these IDs; a missing one leaves a null that fails
        // on the next call.
        ListControlsHeader Header = (ListControlsHeader)ListHeader1.FindControl("Header");
        HiddenField FilterKeywords = (HiddenField)Header.FindControl("FilterKeywords");
        HiddenField FilterChangeDate = (HiddenField)Header.FindControl("FilterChangeDate");
        HiddenField FilterDateFrom = (HiddenField)Header.FindControl("FilterDateFrom");
        HiddenField FilterDateTo = (HiddenField)Header.FindControl("FilterDateTo");

        ObjectDataSource1.SelectParameters.Add("FilterKeywords", FilterKeywords.Value);
        ObjectDataSource1.SelectParameters.Add("FilterChangeDate", FilterChangeDate.Value);
        ObjectDataSource1.SelectParameters.Add("FilterDateFrom", FilterDateFrom.Value);
        ObjectDataSource1.SelectParameters.Add("FilterDateTo", FilterDateTo.Value);
    }
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("RulePage.aspx");
    }
    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        // Without a header row there is no select-all checkbox to wire.
        if (GridView1.HeaderRow == null) return;
        CheckBox chkSelectAll = (CheckBox)GridView1.HeaderRow.FindControl("chkSelectAll");
        if (chkSelectAll != null)
        {
            chkSelectAll.Attributes.Add("onclick", "javascript:SelectAll('" + chkSelectAll.ClientID + "')");
        }  
    }
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.Header)
        {
            // Only the last header cell gets the scroll hook.
            TableCell cellHeader = e.Row.Cells[e.Row.Cells.Count - 1];
            cellHeader.Attributes["onclick"] = "Store_Scroll();";
        }
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            e.Row.Attributes["onmouseover"] = "ChangeRowBkg('" + e.Row.ClientID + "','#D6E5F5');";
            e.Row.Attributes["onmouseout"] = "ChangeRowBkg('" + e.Row.ClientID + "','');";

            for (var i = 0; i <= e.Row.Cells.Count - 1; i++)
            {
                e.Row.Cells[i].Attributes["onclick"] = "Store_Scroll();";
            }
        }
    }
    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        SortColumn = (string)e.SortExpression;
        // The direction toggles from the previous one even when the column changes, so sorting
        // RULE_NAME ascending and then clicking another column sorts it descending.
        if (SortDirection == "ASC")
            SortDirection = "DESC";
        else
            SortDirection = "ASC";

        ViewState["SortColumn"] = SortColumn;
        ViewState["SortDirection"] = SortDirection;
    }
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
    }
    protected void Button_Activate_Click(object sender, EventArgs e)
    {
    }
    protected void Button_Deactivate_Click(object sender, EventArgs e)
    {
    }
    protected void Button_InsertCopy_Click(object sender, EventArgs e)
    {
    }
}
