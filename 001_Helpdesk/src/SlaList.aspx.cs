/*
 * Lists the SLA records of TSla in a paged, sortable grid and lets users delete, activate or
 * deactivate checked rows. Page_Load sends users who are not logged in to the login page and users
 * who fail the role check to Default.aspx. On first load it configures the buttons and grid. After
 * each bind, rows whose ids come back from a query on bit 1 of SLA_FLAGS get a grey third cell.
 * Each bulk action ends with a redirect to this page, so the grid reloads with fresh data.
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
using System.Data.SqlClient;
using System.Data.OleDb;

public partial class SlaList : BasePage
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        // Object 53 is checked with different last arguments: 1 to view the page, 2 to show
        // Insert, and 4 for Delete, Activate, Deactivate and grid column 0.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(53);
            // When the client function returns false, the postback is cancelled and no rows are
            // deleted.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            Button_Insert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 2);
            Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 4);
            Button_Activate.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 4);
            Button_Deactivate.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 4);
            GridView1.Columns[0].Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 4);

            // Setup runs only on the first load, because the grid keeps these settings across
            // postbacks.
            GridView1.PageSize = CSettings.GetNumber("PageSize");
            GLOBAL.MakeColumnsUpper(GridView1);

            //Sort Order
            GLOBAL.LoadSortOrder(GridView1, Page.GetType().Name);

            GLOBAL.AddCheckAll(GridView1);
            GLOBAL.AddTotal(GridView1, "TSla");
        }
    }

    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The sort is saved under the page type name, the same key LoadSortOrder reads, so the
        // choice is restored on later first loads.
        GLOBAL.SaveSortOrder(Page.GetType().Name, e.SortExpression, e.SortDirection.ToString());
        GridView1.DataBind();
    }

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            // Every returned id is compared against every grid row, so the work grows as ids times
            // visible rows. Only rows on the current page can match.
            OleDbCommand cmd1 = new OleDbCommand("select SLA_ID from TSla where " + GLOBAL.MakeBitand("SLA_FLAGS", 1, 0), conn);
            OleDbDataReader reader1 = cmd1.ExecuteReader();
            while (reader1.Read())
            {
                int i, nSLAID = Convert.ToInt32(reader1["SLA_ID"]);
                for (i = 0; i < GridView1.Rows.Count; i++)
                {
                    GridViewRow row = GridView1.Rows[i];
                    // DataKeys shares its index with Rows, so key i belongs to row i.
                    if (Convert.ToInt32(GridView1.DataKeys[i].Value) == nSLAID)
                    {
                        row.Cells[2].ForeColor = System.Drawing.Color.FromArgb(128, 128, 128);
                    }
                }
            }
            reader1.Close();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            // Errors are shown on the page and logged. The grid keeps its default colours.
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // This runs whether or not the query threw, so the connection is closed on both paths.
        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("SlaPage.aspx");
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                // The row's data key is the SLA id. Each checked row is deleted on its own call.
                int nSlaID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                GLOBAL.DeleteSla(nSlaID);
            }
        }

        // The redirect reloads the list without the deleted rows and clears the checkboxes.
        Response.Redirect("SlaList.aspx");
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }

    protected void Button_Activate_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                string sSQL;
                int nSlaID = int.Parse(GridView1.DataKeys[i].Value.ToString());

                // On Oracle, XOR is only applied where bit 1 is clear, so it acts as a set. For
                // example, flags 6 become 7, and a row already at 7 is left alone by the where
                // clause. The other path ORs directly, turning 6 into 7 and leaving 7 unchanged.
                if (GLOBAL.m_bOracle)
                {
                    sSQL  = "update TSla";
                    //SLA_FLAGS = bitops2.bitxor(SLA_FLAGS, x)
                    sSQL += " set SLA_FLAGS = bitops2.bitxor(SLA_FLAGS, 1)";
                    sSQL += " where bitand(SLA_FLAGS, 1) = 0";
                    sSQL += " and SLA_ID = " + nSlaID.ToString();
                    GLOBAL.SqlExecute(sSQL);
                }
                else
                {
                    sSQL  = "update TSla";
                    sSQL += " set SLA_FLAGS = SLA_FLAGS | 1";
                    sSQL += " where SLA_ID = " + nSlaID.ToString();

                    GLOBAL.SqlExecute(sSQL);
                }

            }
        }

        Response.Redirect("SlaList.aspx");
    }

    protected void Button_Deactivate_Click(object sender, EventArgs e)
    {
        int i;
        for (i = 0; i < GridView1.Rows.Count; ++i)
        {
            GridViewRow row = GridView1.Rows[i];
            bool isChecked = ((CheckBox)row.FindControl("chkSelect")).Checked;
            if (isChecked)
            {
                string sSQL;
                int nSlaID = int.Parse(GridView1.DataKeys[i].Value.ToString());
                if (GLOBAL.m_bOracle)
                {
                    sSQL = "update TSla";
                    sSQL += " set SLA_FLAGS = bitops2.bitxor(SLA_FLAGS, 1)";
                    // The guard requires bit 1 to be set, so XOR clears it: 7 becomes 6, and 6 is
                    // skipped.
                    sSQL += " where bitand(SLA_FLAGS, 1) = 1 and SLA_ID = " + nSlaID.ToString();

                    GLOBAL.SqlExecute(sSQL);
                }
                else
                {
                    sSQL = "update TSla";
                    // AND with the complement of 1 clears only bit 1, for example 7 becomes 6, and
                    // the other flag bits are kept.
                    sSQL += " set SLA_FLAGS = SLA_FLAGS &~1";
                    sSQL += " where SLA_ID = " + nSlaID.ToString();

                    GLOBAL.SqlExecute(sSQL);
                }

            }
        }

        Response.Redirect("SlaList.aspx");
    }
}
