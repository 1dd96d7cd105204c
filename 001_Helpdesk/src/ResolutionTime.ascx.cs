/*
 * Records time spent on whichever record hosts this control, and lists and deletes that record's
 * existing time entries. Page_Load works out the entity type flag and the access-right form ID
 * from the hosting page's class name, and takes the record ID from the query-string "ID". On the
 * first request it passes both to ObjectDataSource1, sets button visibility from the role's
 * rights, and fills the type and category dropdowns. Button_Save_Click inserts one TResolutionTime
 * row from the same fields, and Button_Delete_Click removes checked rows by their DataList1 data
 * keys.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

using Resources;

public partial class ResolutionTime : System.Web.UI.UserControl
{
	private int nEntityID; //ID of the ticket, customer etc. where the resolution time will be added
	private int nEntityTypeID; //can be customer, ticket, job etc.
	/// <summary>
	/// Public so the hosting page can set it; it is read only on the ticket page, and only when the
	/// query-string ID gave 0.
	/// </summary>
	public int nTicketID; //used in if time is added to a ticket

    protected void Page_Load(object sender, System.EventArgs e)
    {
        nEntityID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);

        int nFrmTypeID = 0; //used to read the right to add to ticket or user etc.
        // ASP.NET names a page's class after its file, such as customerpage_aspx. If no branch
        // below matches, both IDs stay 0, the access checks are skipped and the buttons keep their
        // declared visibility.
        string sForm = (string)Page.GetType().Name;
        if (sForm == "customerpage_aspx")
        {
            nFrmTypeID = 35;
            nEntityTypeID = 8; // identify entity as 8
        }
        if (sForm == "ticketpage_aspx")
        {
            nFrmTypeID = 11;
            nEntityTypeID = 1; // identify entity as 1
            if (nEntityID == 0) nEntityID = nTicketID; // used when adding ticket time
        }
        if (sForm == "jobpage_aspx") 
        {
            nFrmTypeID = 14;
            nEntityTypeID = 4; // identify entity as 4
        }
        if (sForm == "orderpage_aspx")
        {
            nFrmTypeID = 15;
            nEntityTypeID = 131072; // identify entity as 131072
        }
        if (sForm == "userpage_aspx")
        {
            nFrmTypeID = 33;
            nEntityTypeID = 128; // identify entity as 128
        }
        if (sForm == "teampage_aspx")
        {
            nFrmTypeID = 32;
            nEntityTypeID = 4096; // identify entity as 4096
        }
        if (sForm == "departmentpage_aspx")
        {
            nFrmTypeID = 36;
            nEntityTypeID = 65536; // identify entity as 65536
        }

        // Select parameters, rights and dropdown contents are set only on the first request, not
        // on postbacks.
        if (!Page.IsPostBack)
        {
            // Users with role ID 1 cannot edit the minutes or hours, so a save stores whatever
            // those boxes already hold.
            if (GLOBAL.GetObjectInt(Session["RoleID"]) == 1)
            {
                Minutes.Enabled = false;
                Hours.Enabled = false;
            }

            if (GLOBAL.m_bBeta == false)
            {
                nEntityID = 0;
            }

            if (nFrmTypeID > 0)
            {
                // Both checks use the same role and form ID; the last argument selects which right
                // is tested, 2 for inserting and 4 for deleting.
                ImageInsert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]),
                    0, nFrmTypeID, 0, 2);
                Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]),
                    0, nFrmTypeID, 0, 4);
            }

            //add parameters to data source to filter values
            ObjectDataSource1.SelectParameters.Add(new Parameter("nID",
                System.TypeCode.Int32, nEntityID.ToString()));
            // The parameter names nID and nEntityTypeID must match the arguments of the data
            // source's select method.
            ObjectDataSource1.SelectParameters.Add(new Parameter("nEntityTypeID",
                System.TypeCode.Int32, nEntityTypeID.ToString()));

            // The page must define confirmmsg(); when it returns false, the browser cancels the
            // delete postback.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            //populate dropdown with types
            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetTypeList(16384);
            TypeList.DataBind();

            // A blank first item with value "0" is added only when HasItems reports data, so an
            // unchosen type saves as 0.
            if (GLOBAL.HasItems(LabelTypeList, TypeList) == true)
            {
                TypeList.Items.Insert(0, "");
                TypeList.Items[0].Value = "0"; // empty selection
                TypeList.SelectedIndex = 0;
            }

            //populate dropdown with categories
            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList(16384);
            CategoryList.DataBind();

            if (GLOBAL.HasItems(LabelCategoryList, CategoryList) == true)
            {
                CategoryList.Items.Insert(0, "");
                CategoryList.Items[0].Value = "0"; // empty selection
            }

        }

        //create javascript with list of resolution time check boxes for deletion
        ClientScriptManager cs = Page.ClientScript;
        // Runs on every request and registers each row's checkbox client ID into a client-side
        // CheckBoxIDs array for the page script.
        for (int i = 0; i < DataList1.Items.Count; i++)
        {
            CheckBox chkBox = (CheckBox)DataList1.Items[i].FindControl("chkSelect");
            cs.RegisterArrayDeclaration("CheckBoxIDs", String.Concat("'", chkBox.ClientID, "'")); 
        }
    }

    /*******************************************
    * Event: Save resolution time
    *******************************************/

	protected void Button_Save_Click(object sender, EventArgs e)
	{
        // The two boxes are combined into whole minutes; for example, Hours "1" and Minutes "30"
        // give 30 + 1 * 60 = 90.
        int nResolutionTimeMinutes = GLOBAL.GetObjectInt(Minutes.Text) + GLOBAL.GetObjectInt(Hours.Text) * 60;
        System.Data.OleDb.OleDbConnection myConnection;
        myConnection = new System.Data.OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            myConnection.Open();
            // The OleDb placeholders are positional, so the parameters below must be added in
            // exactly this column order.
            string sSQL = "insert into TResolutionTime " +
                "(RESOLUTIONTIME_ENTITYTYPE_FLAG, RESOLUTIONTIME_ENTITY_ID, RESOLUTIONTIME_DATE, " +
                "RESOLUTIONTIME_TIME, RESOLUTIONTIME_NOTE, RESOLUTIONTIME_USER_ID, RESOLUTIONTIME_TYPE_ID, " +
                "RESOLUTIONTIME_CATEGORY_ID, RESOLUTIONTIME_FLAGS) " +
                "values(?,?,?,?,?,?,?,?,?)";
            System.Data.OleDb.OleDbCommand myCommand = new System.Data.OleDb.OleDbCommand(sSQL, myConnection);
            myCommand.Parameters.Add("RESOLUTIONTIME_ENTITYTYPE_FLAG", System.Data.OleDb.OleDbType.Integer).Value = nEntityTypeID;
            myCommand.Parameters.Add("RESOLUTIONTIME_ENTITY_ID", System.Data.OleDb.OleDbType.Integer).Value = nEntityID;
            // Stamped with the server's local time at save, not a user-chosen date.
            myCommand.Parameters.Add("RESOLUTIONTIME_DATE", System.Data.OleDb.OleDbType.Date).Value = DateTime.Now;
            myCommand.Parameters.Add("RESOLUTIONTIME_TIME", System.Data.OleDb.OleDbType.Integer).Value = nResolutionTimeMinutes;
            myCommand.Parameters.Add("RESOLUTIONTIME_NOTE", System.Data.OleDb.OleDbType.VarChar, 4000).Value = Description.Text;
            myCommand.Parameters.Add("RESOLUTIONTIME_USER_ID", System.Data.OleDb.OleDbType.Integer).Value = GLOBAL.GetObjectInt(Session["UserID"]);
            myCommand.Parameters.Add("RESOLUTIONTIME_TYPE_ID", System.Data.OleDb.OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            myCommand.Parameters.Add("RESOLUTIONTIME_CATEGORY_ID", System.Data.OleDb.OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            // New entries always start with no flags set.
            myCommand.Parameters.Add("RESOLUTIONTIME_FLAGS", System.Data.OleDb.OleDbType.Integer).Value = 0;
            myCommand.ExecuteNonQuery();
        }
        catch (Exception oErr)
        {
            Label1.Visible = true;
            // On failure the error is shown and logged and the method returns early, so the
            // description is kept and no redirect happens.
            Label1.Text = Resources.Resource.Error + ": " + oErr.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
            myConnection.Close();
            return;
        }
        if (myConnection.State == System.Data.ConnectionState.Open)
            myConnection.Close();

        Description.Text = "";
        popupextNew.Commit("");
        // Redirecting to the same URL makes the next load a fresh GET, so Page_Load rebuilds the
        // list and dropdowns and a browser refresh does not repeat the insert.
        Response.Redirect(Context.Request.Url.ToString());
	}

    /*******************************************
    * Event: Delete all checked resolution times
    *******************************************/

	protected void Button_Delete_Click(object sender, EventArgs e)
	{
		// The index i lines up DataList1.Items with DataList1.DataKeys, so row order and key order
		// must match.
		for (int i = 0; i < DataList1.Items.Count; i++)
        {
			//read check box
			CheckBox chkBox = (CheckBox) DataList1.Items[i].FindControl("chkSelect");
			
			if (chkBox.Checked)
			{
				//get ResolutionTimeID from selected row
				int nResolutionTimeID = Convert.ToInt32(DataList1.DataKeys[i]);

                GLOBAL.DeleteResolutionTime(nResolutionTimeID);
			}
		}

		//rebind list
		DataList1.DataBind();
	}
}
