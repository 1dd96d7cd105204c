/*
 * Lists rules in a grid with bulk actions on the checked rows: delete, activate, deactivate and
 * copy. On the first load, access flags decide which action buttons and the checkbox column are
 * visible; the grid then gets its page size, saved sort order, check-all box and total. The
 * org-unit list is filled for use as a copy target. After each bind, GridView1_DataBound greys the
 * text of rows whose IDs a flag query returns. Each action handler walks the grid rows, acts on
 * the checked ones by their DataKeys, then redirects to this page so the grid reloads from the
 * database with cleared selections.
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
using System.Data.OleDb;

public partial class RuleList : BasePage
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Request.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // Flag 1 gates opening the page; flag 2 shows Insert and flag 4 shows the other actions
        // and the checkbox column.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 1))
            Response.Redirect("Default.aspx");
          
        if (!Page.IsPostBack)
        {
            Label Title = (Label)ListHeader1.FindControl("Title"); 
            Title.Text = GLOBAL.GetSiteMapLabel(52);

            // The client-side confirmmsg result is returned, so answering no cancels the postback
            // and Button_Delete_Click never runs.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4);
            Button_Activate.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4);
            Button_Deactivate.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4);
            Button_InsertCopy.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4);

            this.GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 52, 0, 4);           
            this.GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);                        
            // The sort order is stored under the page class name, the same key GridView1_Sorting
            // saves with, so a chosen sort survives later visits.
            GLOBAL.LoadSortOrder(this.GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(this.GridView1);
            GLOBAL.AddTotal(this.GridView1, "TRule");

            this.OrgUnitList.DataValueField = "ORGUNIT_ID";
            this.OrgUnitList.DataTextField = "ORGUNIT_NAME";
            this.OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            this.OrgUnitList.DataBind();
        }       
    }
   

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        // Rebinds after saving so the new order takes effect in this response.
        GridView1.DataBind();
    }
    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);      
        try
        {           
            conn.Open();
            // Rows are matched against only the grid's current page; each returned RULE_ID is
            // compared with every visible row's DataKey, so the work grows as returned rules times
            // rows on the page.
            OleDbCommand cmd = new OleDbCommand("select RULE_ID from TRule where " + GLOBAL.MakeBitand("RULE_FLAGS", 1, 0), conn);
            OleDbDataReader reader = cmd.ExecuteReader();
            while (reader.Read())
            {
                int nGridID = Convert.ToInt32(reader["RULE_ID"]);

                for (int i = 0; i < GridView1.Rows.Count; i++)
                {
                    GridViewRow row = GridView1.Rows[i];
                    if (Convert.ToInt32(GridView1.DataKeys[i].Value) == nGridID)
                    {
                        // Only the fourth cell (index 3) is greyed; the rest of the row keeps its
                        // normal colour.
                        row.Cells[3].ForeColor = Color.FromArgb(128, 128, 128);

                    }
                }
            }
            reader.Close();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // The connection is closed whether or not the query failed.
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    { 
       Response.Redirect("RulePage.aspx");
    }
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Rows and DataKeys share indexes for the current page, so DataKeys[i] is the ID of row i.
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool result = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (result)
            {
                int nGridID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteRule(nGridID);
                             
            }
        }
        // Redirecting instead of rebinding reloads the list without the deleted rules and clears
        // every checkbox.
        Response.Redirect("RuleList.aspx");
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Only data rows contain chkSelect; header and footer rows are skipped because FindControl
        // would return null there.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void Button_Activate_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool result = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (result)
            {
                int nGridID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                // RULE_FLAGS is set to exactly 1, which replaces any other bits the rule had;
                // deactivation likewise writes exactly 0.
                GLOBAL.SqlExecute("update TRule set RULE_FLAGS = 1 where RULE_ID = " + nGridID.ToString());
                int nSrcTableID = GLOBAL.SqlGetNumber("select RULE_SRC_TABLE_ID from TRule where RULE_ID = " + nGridID.ToString());
                // After activation, the rule's source table ID is read back and passed to
                // TurnOnLogging.
                GLOBAL.TurnOnLogging(nSrcTableID);
            }
        }
        Response.Redirect("RuleList.aspx");
    }
    protected void Button_Deactivate_Click(object sender, EventArgs e)
    {
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool result = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (result)
            {
                int nGridID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.SqlExecute("update TRule set RULE_FLAGS = 0 where RULE_ID = " + nGridID.ToString());
            }
        }
        Response.Redirect("RuleList.aspx");
    }
    protected void Button_InsertCopy_Click(object sender, EventArgs e)
    {
        
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool result = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (result)
            {
                int nGridID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                // By default the column name itself is placed in the select list, so the copy
                // keeps the source rule's org unit. When the checkbox is set, the chosen unit's
                // number is used instead: copying rule 7 with unit 3 selected puts "3" in that
                // position.
                string strOrgUnit = "RULE_ORGUNIT_ID";
                if (CheckBox_OrgUnitList.Checked)
                {
                    strOrgUnit = GLOBAL.GetObjectInt(this.OrgUnitList.SelectedValue).ToString();
                }
                // The insert has no column list, so the select must match TRule's column order.
                // The copy gets NULL for the first column, the current time from GETDATE, two
                // NULLs, a name prefixed with Copy_ and the source rule's flags.
                GLOBAL.SqlExecute("insert into TRule select NULL, GETDATE(), NULL, NULL, 'Copy_' + RULE_NAME, RULE_DESCRIPTION, RULE_SRC_ACTION_FLAGS, RULE_SRC_TABLE_ID, RULE_SRC_COLUMNSUPDATED, RULE_SRC_SQL, RULE_DEST_ACTION_FLAGS, RULE_DEST_TABLE_ID, RULE_DEST_SQL, RULE_DEST_USER_ID, RULE_DEST_TEAM_ID, RULE_DEST_ORGUNIT_ID, RULE_DEST_FOLDER_ID, RULE_TEMPLATE_ID, " + strOrgUnit + ", RULE_FLAGS from TRule where RULE_ID = " + nGridID.ToString());
            }
        }
        Response.Redirect("RuleList.aspx");
    }
}
