/*
 * Code-behind for the page that creates or edits one helpdesk user. Page_Load checks login and
 * read permission and reads the user ID from the query string. On first load it binds the role,
 * type and org-unit lists, then either loads the stored user, photo, customer and language or sets
 * create-mode defaults. Save checks the form and writes every user column in one parameterized
 * insert or update; the photo upload calls Save first for a new user so the photo has an ID to
 * attach to. The handlers share the nID field and the CustomerID view-state entry, and the
 * department and team handlers add or remove membership rows for nID.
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
using System.Data.OleDb;
using System.Data.SqlClient;

public partial class UserPage : BasePage
{
	// User ID
	private int nID;
	
    /// <summary>
    /// Runs on every request, postbacks included, so the access checks and the nID value are in
    /// place before any button handler runs. The lists and the stored record are loaded only on the
    /// first request, because on postbacks the controls keep their values through view state.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
		if (!User.Identity.IsAuthenticated)
		{
			// Response.Redirect with a single argument ends the response, so nothing below runs
			// for a visitor who is not logged in.
			Response.Redirect("LoginPage.aspx");
		}

		// validate access
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 
			0, 
			(int)Enums.Modules.Users, 
			0, 
			(int)Enums.Permissions.Read)) 
		{ 
			// Read permission on the Users module is needed just to open the page; update and
			// create rights are checked separately below and only hide buttons.
			Response.Redirect("Default.aspx");
		}
		
		// This value drives the create and update modes of the whole page and is read again on
		// every postback.
		string s = Request.QueryString["ID"];
		// A missing ID gives a null string, which Convert.ToInt32 turns into 0, meaning create
		// mode. A value that is not a number throws here.
		nID = Convert.ToInt32(s);
		
		if (false == IsPostBack)
		{
			// Set the text in the list header
			Label lbl = (Label)ListHeader1.FindControl("Title");
			lbl.Text = Resources.Resource.User;
			
			// Adds the resource's script as the client onclick of the delete button, so the
			// browser can ask for confirmation before the postback.
			Button_PhotoDelete.Attributes.Add("onclick", Resources.Resource.JS_AreYouSureDelete);
			
			// validate save button visibility
			if (nID != 0)
			{
				// validate update
				Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 
					0, 
					(int)Enums.Modules.Users, 
					0, 
					(int)Enums.Permissions.Update);
			}
			else
			{
				// validate create
				Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 
					0, 
					(int)Enums.Modules.Users, 
					0, 
					(int)Enums.Permissions.Create);
			}
			
			// validate photo save button visibility
			Button_PhotoInsert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 
				0, 
				(int)Enums.Modules.Users, 
				0, 
				(int)Enums.Permissions.Update);

			// restrict editing
			if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 
				0, 
				(int)Enums.Modules.Users, 
				0, 
				(int)Enums.Permissions.Checkbox12)) 
			{
				// A role holding the Checkbox12 permission may view a user but may not change the
				// role, org unit, type or username, and does not see the department and team tabs.
				this.RoleList.Enabled = false;
				this.OrgUnitList.Enabled = false;
				this.TypeList.Enabled = false;
				
				this.Username.ReadOnly = true;
				
				// hide tabs
				TabPanelDepartments.Visible = false;
				// Both Visible and HeaderText are cleared for each hidden tab, here and in create
				// mode.
				TabPanelDepartments.HeaderText = "";
				TabPanelTeams.Visible = false;
				TabPanelTeams.HeaderText = "";
			}

			// bind role list
			this.RoleList.DataValueField = GLOBAL.mDatasetRoles_Role_ID;
			this.RoleList.DataTextField = GLOBAL.mDatasetRoles_Role_Name;
			this.RoleList.DataSource = GLOBAL.GetRoleList();
			this.RoleList.DataBind();
			// The blank first item is added after DataBind so the binding does not wipe it out.
			// Its value "0" is what Save stores when no role is chosen.
			this.RoleList.Items.Insert(0, "");
			this.RoleList.Items[0].Value = "0";
			
			// bind user type list
			TypeList.DataValueField = GLOBAL.mDatasetItemTypes_ItemType_ID;
			TypeList.DataTextField = GLOBAL.mDatasetItemTypes_ItemType_Name;
			TypeList.DataSource = GLOBAL.GetItemTypeList((int)Enums.ItemFlags.User);
			TypeList.DataBind();
			// Called before the blank item is added, so the label is judged on the bound type
			// items alone; the blank entry would otherwise always count as one item.
			GLOBAL.HasItems(LabelTypeList, TypeList); // shows the label if we have items and hide it if not
			TypeList.Items.Insert(0, "");
			TypeList.Items[0].Value = "0";
			
			// bind orgunit type list
			OrgUnitList.DataValueField = GLOBAL.mDatasetOrgUnits_OrgUnit_ID;
			OrgUnitList.DataTextField = GLOBAL.mDatasetOrgUnits_OrgUnit_Name;
			// The org units offered depend on the signed-in user's ID and org unit from the
			// session. Unlike the other two lists, this one gets no blank item.
			OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
			OrgUnitList.DataBind();
		
			// Default for a new user; in update mode the stored status overwrites it further down.
			Active.Checked = true;
			
			// The captions of the four free fields come from mapUserItems keys 1 to 4, matching
			// the Item1 to Item4 columns loaded and saved below.
			LabelItem1.Text = GLOBAL.mapUserItems[1];
			LabelItem2.Text = GLOBAL.mapUserItems[2];
			LabelItem3.Text = GLOBAL.mapUserItems[3];
			LabelItem4.Text = GLOBAL.mapUserItems[4];
		
			// Update mode: one connection serves the photo lookup and the user read, and it is
			// closed after the try block whether or not something failed.
			if (nID > 0)	// update
			{
				OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
				try
				{
					myConnection.Open();

					// load photo
					string strSQL = "select " + GLOBAL.mDatasetAttachments_Attachment_ID +
						" from " + GLOBAL.mTableAttachments +
						" where " + GLOBAL.mDatasetAttachments_Attachment_EntityTypeFlag + " = " + (int)Enums.ItemFlags.User +
						" and " + GLOBAL.mDatasetAttachments_Attachment_EntityID + " = " + nID.ToString();
					OleDbCommand cmd = new OleDbCommand(strSQL, myConnection);
					// ExecuteScalar returns the first column of the first row, so only one
					// attachment ID is used even if several rows match.
					object objID = cmd.ExecuteScalar();

					if (false == GLOBAL.IsNull2(objID))
					{
						// definitely just one image
						Photo.ImageUrl = "DownloadFile.aspx?Type=Image&ID=" + objID.ToString();
						
						// The delete and edit buttons take over the insert button's visibility,
						// which reflects the Update permission. The insert button is then hidden
						// because a photo already exists.
						Button_PhotoDelete.Visible = Button_PhotoInsert.Visible;
						Button_PhotoEdit.Visible = Button_PhotoInsert.Visible;
						Button_PhotoInsert.Visible = false;
					}
					else
					{
						// With no stored photo the image is hidden and the insert button keeps its
						// permission-based visibility.
						Photo.Visible = false;
					}

					// load the entry
					cmd = new OleDbCommand("select * from " + GLOBAL.mTableUsers +
						" where " + GLOBAL.mDatasetUsers_User_ID + " = " + nID.ToString(), myConnection);

					// The user is selected by the numeric nID, so at most one row is expected;
					// only the first row is read.
					OleDbDataReader myReader = cmd.ExecuteReader();
					if (myReader.Read())
					{
						Username.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Username]);
						Name.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Name]);
						Surname.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Surname]);
						Email.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Email]);

						// the password fields stay empty; leaving them empty on save keeps the stored password
		
						Department.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Department]);
						Phone.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Phone]);
						Number.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Number]);
						Item1.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Item1]);
						Item2.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Item2]);
						Item3.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Item3]);
						Item4.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Item4]);
						Profession.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Profession]);
						Note.Text = Convert.ToString(myReader[GLOBAL.mDatasetUsers_User_Note]);
						// Only the Active bit of the stored status decides the checkbox. Any other
						// bits set in the column are ignored here, and Save writes back either 0
						// or the Active flag alone.
						Active.Checked = (Convert.ToInt32(myReader[GLOBAL.mDatasetUsers_User_Status]) & (int)Enums.UserStatusFlags.Active) > 0;

						// Each stored ID selects the matching item in its list. An ID of 0 matches
						// the blank "0" item added to the role and type lists.
						GLOBAL.SetCurrentDropDownListItem(this.RoleList, GLOBAL.GetObjectInt(myReader[GLOBAL.mDatasetUsers_User_Role_ID]));
						GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(myReader[GLOBAL.mDatasetUsers_User_Type_ID]));
						GLOBAL.SetCurrentDropDownListItem(this.OrgUnitList, GLOBAL.GetObjectInt(myReader[GLOBAL.mDatasetUsers_User_OrgUnit_ID]));

						AwayUntilDate.Text = GLOBAL.GetObjectDate(myReader[GLOBAL.mDatasetUsers_User_AwayUntil_Date]);

						// The customer ID is kept in view state because there is no control for
						// it; it has to survive postbacks so Save and the customer picker can read
						// and change it.
						ViewState["CustomerID"] = GLOBAL.GetObjectInt(myReader[GLOBAL.mDatasetUsers_User_Customer_ID]);
						int nCustomerID = GLOBAL.GetObjectInt(ViewState["CustomerID"]);
						// The customer name is looked up by ID just for display. A customer ID of
						// 0 simply looks up ID 0.
						CustomerName.Text = GLOBAL.SqlGetString("select " + GLOBAL.mDatasetCustomers_Customer_Name + " from " + GLOBAL.mTableCustomers + " where " + GLOBAL.mDatasetCustomers_Customer_ID + " = " + nCustomerID.ToString());
						
						// user settings
						UserSettings us = new UserSettings(nID);
						// The language is read from the user's settings, not from the users table,
						// and Save writes it back the same way.
						this.Language.SelectedValue = us.GetString(HelpDesk.Settings.LANGUAGE);
					}
					else
					{
						// An ID with no matching row leaves the form at its defaults and shows a
						// warning.
						Label1.Visible = true;
						Label1.Text = Resources.Resource.Warning_RecordNotFound;
					}
					myReader.Close();

				}
				catch (Exception ex)
				{
					Label1.Visible = true;
					// Any failure while loading is shown on the page and logged; the page still
					// renders with whatever fields were filled before the error.
					Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
					GLOBAL.LogMsg(Label1.Text);
				}
				// The connection is closed here rather than in a finally block, so this check also
				// covers the path where an exception was caught above.
				if (myConnection.State == System.Data.ConnectionState.Open)
				{
					myConnection.Close();
				}
			}
			else
			{
				// add

				// hide other tabs on create page (user cant logg, cmnt, attm)
				TabPanelDepartments.Visible = false;
				// In create mode the department, team, comment, attachment and logging tabs are
				// all hidden, because they need an existing user ID to work with.
				TabPanelDepartments.HeaderText = "";
				TabPanelTeams.Visible = false;
				TabPanelTeams.HeaderText = "";
				TabPanelComments.Visible = false;
				TabPanelComments.HeaderText = "";
				TabPanelAttachments.Visible = false;
				TabPanelAttachments.HeaderText = "";
				TabPanelLogging.Visible = false;
				TabPanelLogging.HeaderText = "";

				// set the value
				GLOBAL.SetCurrentDropDownListItem(this.OrgUnitList, Session["UserOrgUnit"]);

				// set the default role
				GLOBAL.SetCurrentDropDownListItem(this.RoleList, 1);
			}
		}
	}
	
    /// <summary>
    /// Page.IsValid is checked on the server and includes UsernameValidator_ServerValidate, so a
    /// duplicate username stops the save here. On success the browser goes back to the user list;
    /// on failure Save has already put a message in Label1.
    /// </summary>
    protected void Button_Save_Click(object sender, EventArgs e)
    {
		// perform client side validation
		if (false == Page.IsValid)
		{
			return;
		}
		
		// then update
		if (Save())
		{
			// redirect
			Response.Redirect("UserList.aspx");
		}
    }
	
	/// <summary>
	/// Returns true only when the user row and the language setting were written. When it inserts a
	/// new user, it also sets nID to the new ID, and Button_PhotoSave_Click relies on that.
	/// </summary>
	protected bool Save()
	{
		bool bRet = false;
		
		// validate input
		
		if (Username.Text.Length == 0)
		{
			// An empty username is rejected before the database is touched.
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Warning_UsernameMustBeNonEmpty;
			return bRet;
		}
		// Leaving both password boxes empty passes this check, and in update mode that keeps the
		// stored password.
		if (Password.Text != Password2.Text)
		{
			Label1.Visible = true;
			Label1.Text = Resources.Resource.PasswordsDoNotMatch;
			return bRet;
		}
		
		OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		
		try
		{
			// keep the stored password when none is entered on update, otherwise encrypt the new one
			string strEncryptedPassword;
			// In update mode with no new password, the already encrypted value is read back and
			// written again unchanged, because the update always sets the password column.
			if (nID > 0 && Password.Text.Length == 0)
			{
				strEncryptedPassword = GLOBAL.SqlGetString("select " + GLOBAL.mDatasetUsers_User_Password +
					" from " + GLOBAL.mTableUsers +
					" where " + GLOBAL.mDatasetUsers_User_ID + " = " + nID.ToString());
			}
			else
			{
				// In create mode this runs even when the password is empty, so the empty string is
				// encoded and stored.
				strEncryptedPassword = MyBlowfishCS.Class1.Encode(Password.Text);
			}
			
			myConnection.Open();
			OleDbCommand cmd = null;
			
			// nID 0 means a new user. The insert fills 20 columns from parameters and writes the
			// Flags column as a fixed literal.
			if (nID == 0)
			{
				cmd = new OleDbCommand("insert into " + GLOBAL.mTableUsers + " (" +
					GLOBAL.mDatasetUsers_User_Username + ", " +
					GLOBAL.mDatasetUsers_User_Number + ", " +
					GLOBAL.mDatasetUsers_User_Name + ", " +
					GLOBAL.mDatasetUsers_User_Surname + ", " +
					GLOBAL.mDatasetUsers_User_Department + ", " +
					GLOBAL.mDatasetUsers_User_Email + ", " +
					GLOBAL.mDatasetUsers_User_Item1 + ", " +
					GLOBAL.mDatasetUsers_User_Item2 + ", " +
					GLOBAL.mDatasetUsers_User_Item3 + ", " +
					GLOBAL.mDatasetUsers_User_Item4 + ", " +
					GLOBAL.mDatasetUsers_User_Profession + ", " +
					GLOBAL.mDatasetUsers_User_Note + ", " +
					GLOBAL.mDatasetUsers_User_Phone + ", " +
					GLOBAL.mDatasetUsers_User_Password + ", " +
					GLOBAL.mDatasetUsers_User_Role_ID + ", " +
					GLOBAL.mDatasetUsers_User_Type_ID + ", " +
					GLOBAL.mDatasetUsers_User_Status + ", " +
					GLOBAL.mDatasetUsers_User_Customer_ID + ", " +
					GLOBAL.mDatasetUsers_User_OrgUnit_ID + ", " +
					GLOBAL.mDatasetUsers_User_AwayUntil_Date + ", " +
					GLOBAL.mDatasetUsers_User_Flags + 
					") values(" +
					"?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,2" +
					")", myConnection);
			}
			else
			{
				// The update sets the same 20 columns in the same order, so the single parameter
				// list below serves both statements. The Flags column is not changed, and the row
				// is picked by nID.
				cmd = new OleDbCommand("update " + GLOBAL.mTableUsers + " set " +
					GLOBAL.mDatasetUsers_User_Username + " = ?, " +
					GLOBAL.mDatasetUsers_User_Number + " = ?, " +
					GLOBAL.mDatasetUsers_User_Name + " = ?, " +
					GLOBAL.mDatasetUsers_User_Surname + " = ?, " +
					GLOBAL.mDatasetUsers_User_Department + " = ?, " +
					GLOBAL.mDatasetUsers_User_Email + " = ?, " +
					GLOBAL.mDatasetUsers_User_Item1 + " = ?, " +
					GLOBAL.mDatasetUsers_User_Item2 + " = ?, " +
					GLOBAL.mDatasetUsers_User_Item3 + " = ?, " +
					GLOBAL.mDatasetUsers_User_Item4 + " = ?, " +
					GLOBAL.mDatasetUsers_User_Profession + " = ?, " +
					GLOBAL.mDatasetUsers_User_Note + " = ?, " +
					GLOBAL.mDatasetUsers_User_Phone + " = ?, " +
					GLOBAL.mDatasetUsers_User_Password + " = ?, " +
					GLOBAL.mDatasetUsers_User_Role_ID + " = ?, " +
					GLOBAL.mDatasetUsers_User_Type_ID + " = ?, " +
					GLOBAL.mDatasetUsers_User_Status + " = ?, " +
					GLOBAL.mDatasetUsers_User_Customer_ID + " = ?, " +
					GLOBAL.mDatasetUsers_User_OrgUnit_ID + " = ?, " +
					GLOBAL.mDatasetUsers_User_AwayUntil_Date + " = ? " +
					"where " + GLOBAL.mDatasetUsers_User_ID + " = " + nID.ToString(), myConnection);
			}
			
			// OleDb binds "?" markers by position, not by name, so these Add calls must stay in
			// exactly the order of the columns in both statements above. Adding a column means
			// adding its marker and its parameter at the same position.
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Username, OleDbType.VarChar, 256).Value = Username.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Number, OleDbType.VarChar, 256).Value = Number.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Name, OleDbType.VarChar, 256).Value = Name.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Surname, OleDbType.VarChar, 256).Value = Surname.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Department, OleDbType.VarChar, 256).Value = Department.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Email, OleDbType.VarChar, 256).Value = Email.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Item1, OleDbType.VarChar, 256).Value = Item1.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Item2, OleDbType.VarChar, 256).Value = Item2.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Item3, OleDbType.VarChar, 256).Value = Item3.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Item4, OleDbType.VarChar, 256).Value = Item4.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Profession, OleDbType.VarChar, 256).Value = Profession.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Note, OleDbType.VarChar, 256).Value = Note.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Phone, OleDbType.VarChar, 256).Value = Phone.Text;
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Password, OleDbType.VarChar, 256).Value = strEncryptedPassword;
			// GetObjectInt turns the blank item's "0" into 0, so an unselected role or type is
			// stored as 0.
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Role_ID, OleDbType.Integer).Value = GLOBAL.GetObjectInt(RoleList.SelectedValue);
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Type_ID, OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
			// Writes only the Active flag or 0, so any other status bits stored before are
			// replaced.
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Status, OleDbType.Integer).Value = (Active.Checked == false) ? 0 : (int)Enums.UserStatusFlags.Active;
			// Reads the customer ID from view state. It may be an int from Page_Load or a string
			// set by the customer picker; GetObjectInt receives both.
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_Customer_ID, OleDbType.Integer).Value = GLOBAL.GetObjectInt(ViewState["CustomerID"]);
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_OrgUnit_ID, OleDbType.Integer).Value = GLOBAL.GetObjectInt(OrgUnitList.SelectedValue);
			// The away-until text box is parsed here; what an empty or unparsable date gives is up
			// to MyParseDate.
			cmd.Parameters.Add(GLOBAL.mDatasetUsers_User_AwayUntil_Date, OleDbType.Date).Value = GLOBAL.MyParseDate(AwayUntilDate.Text);
			
			cmd.ExecuteNonQuery();

			// The new ID is fetched on the same open connection right after the insert. From then
			// on this request treats the user as existing.
			if (nID == 0)
			{
				// get the ID of the insert we just made
				nID = GLOBAL.GetLastInsertedItemID(myConnection, GLOBAL.mTableUsers);
			}

			// Runs after the insert so a new user's settings are stored under the real ID, not
			// under 0.
			UserSettings us = new UserSettings(nID);
			us.Set(HelpDesk.Settings.LANGUAGE, this.Language.SelectedValue);
				
			bRet = true;
		}
		catch (Exception ex)
		{
			Label1.Visible = true;
			// Any database or encoding error leaves bRet false, shows the message and logs it, and
			// the caller then stays on the page.
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
		}

		// The connection is closed after the catch, so it is closed whether the save worked or
		// not.
		if (myConnection.State == System.Data.ConnectionState.Open)
		{
			myConnection.Close();
		}
		
		return bRet;
	}

    /// <summary>
    /// Replaces the user's photo. Nothing happens unless a file was chosen. A user not yet saved is
    /// saved first so the attachment can use the new nID.
    /// </summary>
    protected void Button_PhotoSave_Click(object sender, EventArgs e)
    {
		bool bSuccess = false;

		OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		
		try
		{
			myConnection.Open();
			OleDbCommand cmd = null;
			
			// only one image allowed, remove all previous attachments if we're uploading a new one
			if (FileUpload1.HasFile)
			{
				// A failed Save has already shown its message. The connection is closed and the
				// upload is dropped.
				if (nID == 0)
				{
					// save before adding the attachment
					if (false == Save())
					{
						myConnection.Close();
						return;
					}
				}
				
				// delete
				string strSQL = "delete from " + GLOBAL.mTableAttachments + 
					" where " + GLOBAL.mDatasetAttachments_Attachment_EntityTypeFlag + " = " + (int)Enums.ItemFlags.User +
					" and " + GLOBAL.mDatasetAttachments_Attachment_EntityID + " = " + nID.ToString();
				cmd = new OleDbCommand(strSQL, myConnection);
				// Every attachment of this user with the user entity flag is deleted before the
				// new one is added, which keeps at most one photo per user.
				cmd.ExecuteNonQuery();
				
				// and then re-add the file
				GLOBAL.AddAttachment(FileUpload1, Label1, (int)Enums.ItemFlags.User, nID, FileDescription.Text, "", 0);
				// Set only after the delete and AddAttachment ran without throwing; the redirect
				// below depends on it.
				bSuccess = true;
			}
		}
		catch (Exception ex)
		{
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
		}

		if (myConnection.State == System.Data.ConnectionState.Open)
		{
			myConnection.Close();
		}
		
		if (bSuccess)
		{
			// Reloads the page with the user's ID, so a just-created user now opens in update mode
			// and the new photo is loaded in Page_Load.
			Response.Redirect("UserPage.aspx?ID=" + nID.ToString());
		}
    }

    /// <summary>
    /// Only shows the upload controls; the upload itself happens in Button_PhotoSave_Click.
    /// </summary>
    protected void Button_PhotoInsert_Click(object sender, EventArgs e)
    {
		Button_PhotoInsert.Visible = false;
		
		Label_File.Visible = true;
		Label_FileDescription.Visible = true;
		FileDescription.Visible = true;
		FileUpload1.Visible = true;
		Button_PhotoSave.Visible = true;
    }

    /// <summary>
    /// Same as the insert handler but leaves the insert button alone, because it is already hidden
    /// whenever a photo exists.
    /// </summary>
    protected void Button_PhotoEdit_Click(object sender, EventArgs e)
    {
		Label_File.Visible = true;
		Label_FileDescription.Visible = true;
		FileDescription.Visible = true;
		FileUpload1.Visible = true;
		Button_PhotoSave.Visible = true;
    }

    /// <summary>
    /// Deletes every attachment of this user with the user entity flag, then hides the image
    /// without reloading the page.
    /// </summary>
    protected void Button_PhotoDelete_Click(object sender, EventArgs e)
    {
		OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		
		try
		{
			myConnection.Open();
			OleDbCommand cmd = null;

			// delete
			string strSQL = "delete from " + GLOBAL.mTableAttachments + 
				" where " + GLOBAL.mDatasetAttachments_Attachment_EntityTypeFlag + " = " + (int)Enums.ItemFlags.User +
				" and " + GLOBAL.mDatasetAttachments_Attachment_EntityID + " = " + nID.ToString();
			cmd = new OleDbCommand(strSQL, myConnection);
			cmd.ExecuteNonQuery();
		}
		catch (Exception ex)
		{
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
			if (myConnection.State == System.Data.ConnectionState.Open)
			{
				myConnection.Close();
			}
		}
		
		myConnection.Close();
			
		// The image is hidden even when the delete failed; the error then shows in Label1.
		Photo.Visible = false;
    }
    /// <summary>
    /// Takes the first checked customer row, stores its key in view state and shows its name. If no
    /// row is checked, nothing changes and the popup is not committed.
    /// </summary>
    protected void Button_SetCustomer_Click(object sender, EventArgs e)
    {
		for (int nRow = 0; nRow < GridViewCustomers.Rows.Count; nRow++)
		{
			GridViewRow row = GridViewCustomers.Rows[nRow];
			// Each row of the customer grid is expected to hold a checkbox with ID chkSelect.
			bool check = ((CheckBox)row.FindControl("chkSelect")).Checked;
			
			// update
			if (check)
			{
				// that particular customer
				ViewState["CustomerID"] = Convert.ToString(GridViewCustomers.DataKeys[nRow].Value);
				
				// show selected
				CustomerName.Text = GLOBAL.SqlGetString("select " + GLOBAL.mDatasetCustomers_Customer_Name + 
					" from " + GLOBAL.mTableCustomers + 
					" where " + GLOBAL.mDatasetCustomers_Customer_ID + " = " + ViewState["CustomerID"].ToString());

				// close popup
				popupextCustomers.Commit("");
				// Returns after the first match, so checking several rows picks the one highest in
				// the grid.
				return;
			}
		}
    }
    /// <summary>
    /// Resets the customer to ID 0 and clears the shown name. The next Save then writes customer ID
    /// 0.
    /// </summary>
    protected void ButtonClearCustomer_Click(object sender, ImageClickEventArgs e)
    {
		ViewState["CustomerID"] = "0";
		CustomerName.Text = "";
    }
    /// <summary>
    /// Adds the ColorRow client script to each row's selection checkbox; header and footer rows are
    /// skipped.
    /// </summary>
    protected void GridViewCustomers_RowDataBound(object sender, GridViewRowEventArgs e)
    {
		if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Add a "onClick" attribute for the row selection checkbox.
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    /// <summary>
    /// Rejects a username that any other user already has. In update mode the user's own row is
    /// left out, so saving without changing the name passes.
    /// </summary>
    protected void UsernameValidator_ServerValidate(object source, ServerValidateEventArgs args)
	{
		// on update the user itself is excluded from the check
		string strExclude = "";
		if (nID > 0)
		{
			strExclude = " and " + GLOBAL.mDatasetUsers_User_ID + " <> " + nID.ToString();
		}

		// check to see if this username already exists
		string strUsername = (args.Value ?? "").Replace("'", "''");
		// Single quotes are doubled before the value is placed in the SQL string, so "o'neil"
		// becomes "o''neil" inside the quoted literal. A null value is treated as an empty name.
		int nCount = GLOBAL.SqlGetNumber("select count(*) from " + GLOBAL.mTableUsers + " where " + GLOBAL.mDatasetUsers_User_Username + " = '" + strUsername + "'" + strExclude);
		// Any count above 0 marks the value invalid, so Page.IsValid turns false and
		// Button_Save_Click does not save.
		if (nCount > 0)
		{
			// error
			args.IsValid = false;
			return;
		}
		
		// everything fine
		args.IsValid = true;

	}
	/// <summary>
	/// Same checkbox colouring as the customer grid, for the user's current departments.
	/// </summary>
	protected void GridView_UserDepartments_RowDataBound(object sender, GridViewRowEventArgs e)
    {
		if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Add a "onClick" attribute for the row selection checkbox.
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    /// <summary>
    /// Same checkbox colouring, for the second department grid, whose checked rows
    /// Button_DepartmentAdd_Click adds.
    /// </summary>
    protected void GridView_UserDepartments2_RowDataBound(object sender, GridViewRowEventArgs e)
    {
		if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Add a "onClick" attribute for the row selection checkbox.
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    /// <summary>
    /// Adds the user to every department checked in the second grid, all on one connection. An
    /// error stops the loop at that row, but rows already inserted stay.
    /// </summary>
    protected void Button_DepartmentAdd_Click(object sender, EventArgs e)
    {
		OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		
		try
		{
			myConnection.Open();
			
			for (int nRow = 0; nRow < GridView_UserDepartments2.Rows.Count; nRow++)
			{
				GridViewRow row = GridView_UserDepartments2.Rows[nRow];
				bool check = ((CheckBox)row.FindControl("chkSelect")).Checked;
				
				// insert
				if (check)
				{
					// that particular department
					int nDepartmentID = int.Parse(GridView_UserDepartments2.DataKeys[nRow].Value.ToString());
				
					// Each membership row stores the department, the user's nID, the current time
					// and flags 0; the "?" markers are filled by position in the order of the Add
					// calls.
					OleDbCommand cmd = new OleDbCommand("insert into " + GLOBAL.mTableDepartmentMembers + " (" +
						GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Department_ID + ", " +
						GLOBAL.mDatasetDepartmentMembers_DepartmentMember_User_ID + ", " +
						GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Date + ", " +
						GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Flags + 
						") values(?,?,?,?)", myConnection);
						
					cmd.Parameters.Add(GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Department_ID, OleDbType.Integer).Value = nDepartmentID;
					cmd.Parameters.Add(GLOBAL.mDatasetDepartmentMembers_DepartmentMember_User_ID, OleDbType.Integer).Value = nID;
					cmd.Parameters.Add(GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Date, OleDbType.Date).Value = DateTime.Now;
					cmd.Parameters.Add(GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Flags, OleDbType.Integer).Value = 0;
					
					cmd.ExecuteNonQuery();
				}
			}

			// Both grids are bound again so they show the memberships just added.
			GridView_UserDepartments.DataBind();
			GridView_UserDepartments2.DataBind();
		}
		catch (Exception ex)
		{
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
		}

		if (myConnection.State == System.Data.ConnectionState.Open)
		{
			myConnection.Close();
		}
    }
    /// <summary>
    /// Deletes the membership of nID in each department checked in the first grid. Each delete runs
    /// on its own through SqlExecute, without a shared connection or a catch here.
    /// </summary>
    protected void Button_DepartmentRemove_Click(object sender, EventArgs e)
    {
		for (int nRow = 0; nRow < GridView_UserDepartments.Rows.Count; nRow++)
		{
			GridViewRow row = GridView_UserDepartments.Rows[nRow];
			bool check = ((CheckBox)row.FindControl("chkSelect")).Checked;
			
			// delete
			if (check)
			{
				// that particular department
				int nDepartmentID = int.Parse(GridView_UserDepartments.DataKeys[nRow].Value.ToString());
				GLOBAL.SqlExecute("delete from " + GLOBAL.mTableDepartmentMembers + 
					" where " + GLOBAL.mDatasetDepartmentMembers_DepartmentMember_Department_ID + " = " + nDepartmentID.ToString() +
					" and " + GLOBAL.mDatasetDepartmentMembers_DepartmentMember_User_ID + " = " + nID.ToString());
			}
		}

		// Rebinding both grids after the loop shows the removals in the two lists.
		GridView_UserDepartments.DataBind();
		GridView_UserDepartments2.DataBind();
    }
    /// <summary>
    /// Same checkbox colouring, for the user's current teams.
    /// </summary>
    protected void GridView_UserTeams_RowDataBound(object sender, GridViewRowEventArgs e)
    {
		if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Add a "onClick" attribute for the row selection checkbox.
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    /// <summary>
    /// Same checkbox colouring, for the second team grid, whose checked rows Button_TeamAdd_Click
    /// adds.
    /// </summary>
    protected void GridView_UserTeams2_RowDataBound(object sender, GridViewRowEventArgs e)
    {
		if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // Add a "onClick" attribute for the row selection checkbox.
            ((CheckBox)e.Row.FindControl("chkSelect")).Attributes.Add("onClick", "ColorRow(this)");
        }
    }
    /// <summary>
    /// Works the same way as Button_DepartmentAdd_Click, but for teams: each checked row of the
    /// second team grid becomes a team membership row for nID.
    /// </summary>
    protected void Button_TeamAdd_Click(object sender, EventArgs e)
    {
		OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		
		try
		{
			myConnection.Open();
			
			for (int nRow = 0; nRow < GridView_UserTeams2.Rows.Count; nRow++)
			{
				GridViewRow row = GridView_UserTeams2.Rows[nRow];
				bool check = ((CheckBox)row.FindControl("chkSelect")).Checked;
				
				// insert
				if (check)
				{
					// that particular team
					int nTeamID = int.Parse(GridView_UserTeams2.DataKeys[nRow].Value.ToString());
				
					OleDbCommand cmd = new OleDbCommand("insert into " + GLOBAL.mTableTeamMembers + " (" +
						GLOBAL.mDatasetTeamMembers_TeamMember_Team_ID + ", " +
						GLOBAL.mDatasetTeamMembers_TeamMember_User_ID + ", " +
						GLOBAL.mDatasetTeamMembers_TeamMember_Date + ", " +
						GLOBAL.mDatasetTeamMembers_TeamMember_Flags + 
						") values(?,?,?,?)", myConnection);
						
					// The parameter order matches the Team_ID, User_ID, Date, Flags column order
					// of the insert.
					cmd.Parameters.Add(GLOBAL.mDatasetTeamMembers_TeamMember_Team_ID, OleDbType.Integer).Value = nTeamID;
					cmd.Parameters.Add(GLOBAL.mDatasetTeamMembers_TeamMember_User_ID, OleDbType.Integer).Value = nID;
					cmd.Parameters.Add(GLOBAL.mDatasetTeamMembers_TeamMember_Date, OleDbType.Date).Value = DateTime.Now;
					cmd.Parameters.Add(GLOBAL.mDatasetTeamMembers_TeamMember_Flags, OleDbType.Integer).Value = 0;
					
					cmd.ExecuteNonQuery();
				}
			}

			GridView_UserTeams.DataBind();
			GridView_UserTeams2.DataBind();
		}
		catch (Exception ex)
		{
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
		}

		if (myConnection.State == System.Data.ConnectionState.Open)
		{
			myConnection.Close();
		}
    }
    /// <summary>
    /// Works the same way as Button_DepartmentRemove_Click: each checked team in the first grid
    /// loses its membership row for nID, and then both team grids are rebound.
    /// </summary>
    protected void Button_TeamRemove_Click(object sender, EventArgs e)
    {
		for (int nRow = 0; nRow < GridView_UserTeams.Rows.Count; nRow++)
		{
			GridViewRow row = GridView_UserTeams.Rows[nRow];
			bool check = ((CheckBox)row.FindControl("chkSelect")).Checked;
			
			// delete
			if (check)
			{
				// that particular team
				int nTeamID = int.Parse(GridView_UserTeams.DataKeys[nRow].Value.ToString());
				GLOBAL.SqlExecute("delete from " + GLOBAL.mTableTeamMembers + 
					" where " + GLOBAL.mDatasetTeamMembers_TeamMember_Team_ID + " = " + nTeamID.ToString() +
					" and " + GLOBAL.mDatasetTeamMembers_TeamMember_User_ID + " = " + nID.ToString());
			}
		}

		GridView_UserTeams.DataBind();
		GridView_UserTeams2.DataBind();
    }
}
