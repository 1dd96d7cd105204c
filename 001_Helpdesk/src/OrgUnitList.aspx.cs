/*
 * Maintains the organisational-unit table TOrgUnit through a tree view and an edit form. On the
 * first request Page_Load fills the parent dropdown and builds the tree, with PopulateSubLevel and
 * PopulateNodes calling each other so that every unit below the current one becomes a node.
 * Selecting a node copies its ORGUNIT_ID into the OrgUnitID text box and loads the row into the
 * form. That text box is the state the other handlers share, with "0" meaning no unit is selected.
 * Save inserts or updates according to that value, Delete removes the selected row, and after a
 * change the page redirects to itself so the tree is rebuilt from the database.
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

public partial class OrgUnitList : BasePage, System.Web.SessionState.IRequiresSessionState 
{    
    protected void Page_Load(object sender, EventArgs e)
    {
        // Redirect(url) ends the response, so nothing below runs for an anonymous user.
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }
        // Roles that fail this check go to Default.aspx; 31 is the same number passed to
        // GetSiteMapLabel below for the page title.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 31, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        // Both test the same flag, so this block runs only on the first request; the tree nodes
        // and dropdown items it creates are kept in view state across postbacks.
        if (!IsPostBack && !Page.IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = GLOBAL.GetSiteMapLabel(31);

            // Add a confirmation popup box
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            // Start with no unit selected, so SelectionChanged hides Update and Delete until a
            // node is picked.
            OrgUnitID.Text = "0";

            ParentOrgUnit.DataValueField = "ORGUNIT_ID";
            ParentOrgUnit.DataTextField = "ORGUNIT_NAME";
            // Save stores a selected value of "0" as a null parent, which is how root units are
            // found again in PopulateSubLevel.
            ParentOrgUnit.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            ParentOrgUnit.DataBind();

            // Only the children of the current unit become roots, not the unit itself; with an id
            // of 0 the query matches the units whose parent is null, so the whole hierarchy
            // appears.
            int orgunitid = GLOBAL.GetCurrentOrgUnit();
            PopulateSubLevel(orgunitid, null);
            TreeView_OrgUnits.ExpandAll();
        }

        // Runs on every request; on postbacks it reflects the OrgUnitID value restored from view
        // state, and the node-change handler calls it again after changing that value.
        SelectionChanged();
    }

    /// <summary>
    /// Loads the direct children of parentid and hands them to PopulateNodes, which calls back here
    /// for each child, so the tree fills depth-first with one query per node; this ends only if the
    /// parent links contain no cycle.
    /// </summary>
    private void PopulateSubLevel(int parentid, TreeNode parentNode)
    {
        // Open database connection
        System.Data.OleDb.OleDbConnection objConnection = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        string query = "select ORGUNIT_ID, ORGUNIT_NAME, (select count(*) from TOrgUnit where ORGUNIT_PARENT_ID = A.ORGUNIT_ID) from TOrgUnit A where ORGUNIT_PARENT_ID = " + parentid.ToString();
        // Root rows have a null parent, so an id of 0 rewrites the filter: "ORGUNIT_PARENT_ID = 0"
        // becomes "ORGUNIT_PARENT_ID is null", while an id such as 10 leaves "= 10" unchanged.
        query = query.Replace("ORGUNIT_PARENT_ID = 0", "ORGUNIT_PARENT_ID is null");

        // Create the command
        System.Data.OleDb.OleDbCommand objCommand = new System.Data.OleDb.OleDbCommand(query, objConnection);
        System.Data.OleDb.OleDbDataAdapter objReader = new System.Data.OleDb.OleDbDataAdapter(objCommand);
        DataTable dt = new DataTable();
        // Fill opens the closed connection and closes it again, so no Open call is needed here.
        objReader.Fill(dt);
        // A null parent node puts the rows at the top level of the tree.
        PopulateNodes(dt, parentNode == null ? TreeView_OrgUnits.Nodes : parentNode.ChildNodes);
    }

    /// <summary>
    /// Each node's Value holds the row's ORGUNIT_ID as text, which the node-change handler later
    /// copies into OrgUnitID.
    /// </summary>
    private void PopulateNodes(DataTable dt, TreeNodeCollection nodes)
    {
        foreach (DataRow dr in dt.Rows)
        {
            TreeNode tn = new TreeNode();
            tn.Value = dr["ORGUNIT_ID"].ToString();
            tn.Text = dr["ORGUNIT_NAME"].ToString();
            // The node is added before recursing so its children attach under it.
            nodes.Add(tn);

            // Recurse
            PopulateSubLevel(int.Parse(dr["ORGUNIT_ID"].ToString()), tn);
        }
    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // Forcing "0" makes Save insert a new row from the form fields as they stand, even when a
        // node is selected.
        OrgUnitID.Text = "0";
        Save();
        CSettings.Refresh();
    }

    protected void Button_Update_Click(object sender, EventArgs e)
    {
        Save();
        CSettings.Refresh();
    }

    protected void Save()
    {
        // An empty name stops the save with a warning and no database call; there is no redirect,
        // so the form keeps its values.
        if (Name.Text.Length == 0)
        {
            Label1.Visible = true;
            Label1.Text = "Warning: The name is empty";
            GLOBAL.LogMsg(Label1.Text);
            return;
        }

        // Execute the query
        bool success = false;

        // Open database connection
        System.Data.OleDb.OleDbConnection objConnection = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            // Open database
            objConnection.Open();
            System.Data.OleDb.OleDbCommand objCommand = null;

            // OLE DB binds the ? placeholders by position, so the parameters below must be added
            // in the column order of these statements, with ORGUNIT_ID last for the update's WHERE
            // clause; new rows get ORGUNIT_FLAGS 1 and updates leave it as is.
            if (OrgUnitID.Text == "0")
            {
                // Insert new record
                objCommand = new System.Data.OleDb.OleDbCommand("insert into TOrgUnit (ORGUNIT_PARENT_ID, ORGUNIT_NAME, ORGUNIT_DESCRIPTION, ORGUNIT_UID, ORGUNIT_FLAGS) values(?,?,?,?,1)", objConnection);
            }
            else
            {
                // Update existing record
                objCommand = new System.Data.OleDb.OleDbCommand("update TOrgUnit set ORGUNIT_PARENT_ID=?, ORGUNIT_NAME=?, ORGUNIT_DESCRIPTION=?, ORGUNIT_UID=? where ORGUNIT_ID = ?", objConnection);
            }
            // A parent of "0" is stored as NULL, matching the "is null" lookup PopulateSubLevel
            // uses for root units.
            if (ParentOrgUnit.SelectedValue == "0")
            {
                objCommand.Parameters.Add("ORGUNIT_PARENT_ID", System.Data.OleDb.OleDbType.Integer).Value = System.DBNull.Value;
            }
            else
            {
                objCommand.Parameters.Add("ORGUNIT_PARENT_ID", System.Data.OleDb.OleDbType.Integer).Value = ParentOrgUnit.SelectedValue;
            }
            objCommand.Parameters.Add("ORGUNIT_NAME", System.Data.OleDb.OleDbType.VarChar, 256).Value = Name.Text;
            objCommand.Parameters.Add("ORGUNIT_DESCRIPTION", System.Data.OleDb.OleDbType.VarChar, 256).Value = Description.Text;
            // A new GUID is generated only for an insert with an empty UID box; otherwise whatever
            // the box holds is written.
            if (OrgUnitID.Text == "0" && UID.Text.Length == 0)
            {
                UID.Text = GLOBAL.NewGuid();
            }
            objCommand.Parameters.Add("ORGUNIT_UID", System.Data.OleDb.OleDbType.VarChar, 256).Value = UID.Text;
            // Only the update statement has a fifth placeholder, so ORGUNIT_ID is bound only then.
            if (OrgUnitID.Text != "0")
            {
                objCommand.Parameters.Add("ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = OrgUnitID.Text;
            }

            // Execute command
            objCommand.ExecuteNonQuery();

            // Set only after the command succeeds, so any failure leaves the form shown with the
            // error.
            success = true;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // Close database connection
        if (objConnection.State == ConnectionState.Open)
        {
            // Runs on both the success and the failure path.
            objConnection.Close();
        }

        // Continue to page
        if (success)
        {
            // Redirecting starts a fresh first request, so Page_Load rebuilds the tree with the
            // saved change.
            Response.Redirect("OrgUnitList.aspx");
        }
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        int orgUnitId;
        // Deletes only when the box holds a parsable non-zero id; the SQL is built from the parsed
        // int, not from the raw text.
        if (OrgUnitID.Text.Length > 0 && OrgUnitID.Text != "0" && int.TryParse(OrgUnitID.Text, out orgUnitId))
        {
            GLOBAL.SqlExecute("delete from TOrgUnit where ORGUNIT_ID = " + orgUnitId.ToString());
        }
        // Refresh and the redirect happen whether or not a row was deleted.
        CSettings.Refresh();
        
        Response.Redirect("OrgUnitList.aspx");
    }

    protected void SelectionChanged()
    {
        // Update and Delete need a selected unit; Insert stays visible in both cases.
        if (OrgUnitID.Text.Length > 0 && OrgUnitID.Text != "0")
        {
            Button_Delete.Visible = true;
            Button_Update.Visible = true;
        }
        else
        {
            Button_Delete.Visible = false;
            Button_Update.Visible = false;
        }
    }
    protected void TreeView_OrgUnits_SelectedNodeChanged(object sender, EventArgs e)
    {
        // The node's Value is the ORGUNIT_ID set in PopulateNodes.
        OrgUnitID.Text = TreeView_OrgUnits.SelectedValue;

        SelectionChanged();

        // Open the org unit
        if (OrgUnitID.Text.Length > 0 && OrgUnitID.Text != "0")
        {
            // Open database connection
            System.Data.OleDb.OleDbConnection objConnection = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

            try
            {
                objConnection.Open();
                System.Data.OleDb.OleDbCommand objCommand = new System.Data.OleDb.OleDbCommand("select * from TOrgUnit where ORGUNIT_ID = ?", objConnection);
                // The id text goes to an Integer parameter; the provider converts it, and a value
                // it cannot convert ends in the catch below.
                objCommand.Parameters.Add("ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = System.Convert.ToString(OrgUnitID.Text);
                System.Data.OleDb.OleDbDataReader objReader = objCommand.ExecuteReader();

                // With no matching row the form keeps the values it already had.
                if (objReader.Read())
                {
                    Name.Text = Convert.ToString(objReader["ORGUNIT_NAME"]);
                    Description.Text = Convert.ToString(objReader["ORGUNIT_DESCRIPTION"]);
                    UID.Text = Convert.ToString(objReader["ORGUNIT_UID"]);
                    // Selects the parent in the dropdown from the row's parent id, which is DBNull
                    // for root units.
                    GLOBAL.SetCurrentDropDownListItem(ParentOrgUnit, objReader["ORGUNIT_PARENT_ID"]);
                }

                // Close reader
                objReader.Close();
                objConnection.Close();
            }
            catch (Exception ex)
            {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                GLOBAL.LogMsg(Label1.Text);
                // The success path closes the connection at the end of the try; this closes it
                // when an error came after Open.
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
    }
}
