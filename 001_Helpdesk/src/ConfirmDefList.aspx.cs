/*
 * Shows a paged, sortable grid of TConfirmDef records to signed-in users whose role passes
 * CRoles.ValidateAccess, and lets permitted users go to ConfirmDefPage.aspx to add a record or
 * delete checked rows. Page_Load checks access on every request and does the grid and button setup
 * on the first request only. After each bind, GridView1_DataBound queries the table again and
 * greys column 6 of the rows whose ID meets a flag condition. Sorting saves the chosen order under
 * the page's type name, the same key Page_Load uses to load it back.
 */
using System;
using System.Configuration;
using System.Data.OleDb;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Drawing;
using System.Web.SessionState;
using AjaxControlToolkit;

public partial class ConfirmDefList : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect with its default argument ends the request, so an unauthenticated user
        // never reaches the role check below.
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // The same ValidateAccess call, with only the last argument changed, gates viewing here
        // and insert and delete below; a failed check sends the user to Default.aspx.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 54, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        // View state keeps this setup across postbacks, so it runs only on the first request.
        if (!IsPostBack)
        {
            Label lbl = (Label)ListHeader1.FindControl("Title");
            lbl.Text = GLOBAL.GetSiteMapLabel(54);

            // A false return from the client-side confirmmsg() cancels the delete postback.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");
            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 54, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 54, 0, 4);
            // Column 0 holds the selection checkboxes, so they appear only for users allowed to
            // delete.
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 54, 0, 4);
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);

            GLOBAL.LoadSortOrder(GridView1, this.Page.GetType().Name);
            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TConfirmDef");
        }
    }

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        var myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            myConnection.Open();

            // For each ID matched here, the loop below scans the bound rows; GridView1.Rows holds
            // only the current page, so matches on other pages change nothing.
            var myCommand = new OleDbCommand("select CONFIRMDEF_ID from TConfirmDef where " + GLOBAL.MakeBitand("CONFIRMDEF_FLAGS", 1, 0), myConnection);
            OleDbDataReader myReader = myCommand.ExecuteReader();
            while (myReader.Read())
            {
                var rowid = Convert.ToInt32(myReader["CONFIRMDEF_ID"]);

                for (var i = 0; i < GridView1.Rows.Count; i++)
                {
                    GridViewRow myRow = GridView1.Rows[i];
                    // DataKeys is indexed in step with Rows, so i ties a row to its record ID.
                    if (Convert.ToInt32(GridView1.DataKeys[i].Value) == rowid)
                    {
                        myRow.Cells[6].ForeColor = Color.FromArgb(128, 128, 128);
                    }
                }
            }
            myReader.Close();
        }
        catch (Exception x)
        {
            // A database failure is shown in Label1 and logged instead of breaking the page; the
            // connection is closed afterwards either way.
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + x.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        if (myConnection.State == ConnectionState.Open)
            myConnection.Close();
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The order is saved before rebinding so that later first loads restore it through
        // LoadSortOrder.
        GLOBAL.SaveSortOrder(this.Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());

        GridView1.DataBind();
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("ConfirmDefPage.aspx");
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        for (var i = 0; i < GridView1.Rows.Count; i++)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;

            if (isChecked)
            {
                // Each checked row triggers its own GLOBAL.DeleteConfirmDef call.
                var confirmdef_id = Int32.Parse(GridView1.DataKeys[i].Value.ToString());

                GLOBAL.DeleteConfirmDef(confirmdef_id);
            }
        }

        // A redirect, rather than a rebind, reloads the list as a fresh request.
        Response.Redirect("ConfirmDefList.aspx");
    }
   
    protected void GridView1_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        // Header and footer rows are skipped; each data row's checkbox calls the client-side
        // ColorRow when clicked.
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
}
