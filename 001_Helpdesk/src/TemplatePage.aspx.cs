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
using System.Text;
using System.Globalization;
using System.Resources;

public class TemplatePage: BasePage, System.Web.SessionState.IRequiresSessionState
{
	protected ASP.listheader_ascx ListHeader1;
	protected Label LabelName;
	protected TextBox Name;
	protected Label LabelDescription;
	protected TextBox Description;
	protected Label LabelSubject;
	protected TextBox Subject;
	protected Label LabelBody;
	protected FredCK.FCKeditorV2.FCKeditor Body;
	protected Label LabelID;
	protected TextBox ID;
	protected Button Button_Save;
	protected Button Button_Delete;
	protected Label Label1;

	protected System.Web.Profile.DefaultProfile Profile
	{
		get {return (System.Web.Profile.DefaultProfile)Context.Profile;}
	}

	protected ASP.global_asax ApplicationInstance
	{
		get { return (ASP.global_asax)Context.ApplicationInstance; }
	}

	int nID;																		// ID of the template

	public TemplatePage()
	{
		// Page settings
		MasterPageFile = "~/Navigation.master";
		EnableEventValidation = false;
		Theme = "Basic";
		ViewStateEncryptionMode = ViewStateEncryptionMode.Never;
	}

	protected override void FrameworkInitialize()
	{
		base.FrameworkInitialize();
		// The culture is set before the content is built, so the resource texts read in
		// BuildContent come out in the user's language.
		InitializeCulture();
		AddContentTemplate("ContentPlaceHolder1", new CompiledTemplateBuilder(BuildContent));
	}

	// Builds the content of the page inside the master page placeholder
	private void BuildContent(Control container)
	{
		IParserAccessor parser = container;

		parser.AddParsedSubObject(new LiteralControl("\r\n  "));
		ListHeader1 = (ASP.listheader_ascx)LoadControl("~/ListHeader.ascx");
		ListHeader1.ID = "ListHeader1";
		parser.AddParsedSubObject(ListHeader1);
		parser.AddParsedSubObject(new LiteralControl("\r\n  <br />\r\n  "));

		LabelName = CreateLabel("LabelName", "Name");
		parser.AddParsedSubObject(LabelName);
		parser.AddParsedSubObject(new LiteralControl("\r\n  "));
		Name = new TextBox();
		Name.ID = "Name";
		parser.AddParsedSubObject(Name);
		parser.AddParsedSubObject(new LiteralControl("<br />\r\n  "));

		LabelDescription = CreateLabel("LabelDescription", "Description");
		parser.AddParsedSubObject(LabelDescription);
		parser.AddParsedSubObject(new LiteralControl("\r\n  "));
		Description = new TextBox();
		Description.ID = "Description";
		parser.AddParsedSubObject(Description);
		parser.AddParsedSubObject(new LiteralControl("<br />\r\n  "));

		LabelSubject = CreateLabel("LabelSubject", "Subject");
		parser.AddParsedSubObject(LabelSubject);
		parser.AddParsedSubObject(new LiteralControl("\r\n  "));
		Subject = new TextBox();
		Subject.ID = "Subject";
		parser.AddParsedSubObject(Subject);
		parser.AddParsedSubObject(new LiteralControl("<br />\r\n  "));

		LabelBody = CreateLabel("LabelBody", "Body");
		parser.AddParsedSubObject(LabelBody);
		parser.AddParsedSubObject(new LiteralControl("&nbsp;<br />\r\n  "));
		Body = new FredCK.FCKeditorV2.FCKeditor();
		((Control)Body).ID = "Body";
		Body.BasePath = "~/FCKeditor/";
		Body.Width = Unit.Pixel(600);
		Body.Height = Unit.Pixel(300);
		((IParserAccessor)Body).AddParsedSubObject(new LiteralControl("&nbsp;"));
		parser.AddParsedSubObject(Body);
		parser.AddParsedSubObject(new LiteralControl("\r\n  "));

		LabelID = CreateLabel("LabelID", "ID");
		parser.AddParsedSubObject(LabelID);
		parser.AddParsedSubObject(new LiteralControl("\r\n  "));
		ID = new TextBox();
		ID.SkinID = "ShortTextBox";
		ID.ID = "ID";
		parser.AddParsedSubObject(ID);
		parser.AddParsedSubObject(new LiteralControl("<br />\r\n  <br />\r\n  "));

		Button_Save = new Button();
		Button_Save.ID = "Button_Save";
		// The button is disabled on click to prevent a double submit. UseSubmitBehavior is false
		// so the postback goes through script and still fires after the button is disabled.
		Button_Save.OnClientClick = "this.disabled=true";
		Button_Save.UseSubmitBehavior = false;
		Button_Save.Text = GetResourceText("Save");
		Button_Save.Click += new EventHandler(Button_Save_Click);
		parser.AddParsedSubObject(Button_Save);
		parser.AddParsedSubObject(new LiteralControl("\r\n  "));

		Button_Delete = new Button();
		Button_Delete.ID = "Button_Delete";
		// The button stays hidden unless Page_Load finds an existing ID and the role may remove
		// records.
		Button_Delete.Visible = false;
		Button_Delete.Text = GetResourceText("Delete");
		Button_Delete.Click += new EventHandler(Button_Delete_Click);
		parser.AddParsedSubObject(Button_Delete);
		parser.AddParsedSubObject(new LiteralControl("\r\n  <br />\r\n  "));

		Label1 = new Label();
		Label1.EnableTheming = false;
		Label1.ID = "Label1";
		Label1.ForeColor = System.Drawing.Color.Red;
		Label1.Visible = false;
		parser.AddParsedSubObject(Label1);
		parser.AddParsedSubObject(new LiteralControl("\r\n"));
	}

	// Creates a label showing a text from the global resources
	private Label CreateLabel(string sID, string sResourceKey)
	{
		Label label = new Label();
		label.ID = sID;
		label.Text = GetResourceText(sResourceKey);
		return label;
	}

	// Returns a text from the global resources
	private string GetResourceText(string sResourceKey)
	{
		return Convert.ToString(GetGlobalResourceObject("Resource", sResourceKey), CultureInfo.CurrentCulture);
	}

	protected void Page_Load(object sender, EventArgs e)
	{
		// Check that the user is logged on
		if (!User.Identity.IsAuthenticated)
		{ 
			// Redirect ends the response, so the role check below never runs for anonymous users.
			Response. Redirect("LoginPage.aspx");
		}
		if (! CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, (int)CRoles.AccessType.ACCESS_READ))
		{
			Response.Redirect("Default.aspx");
		}

		// Get the QueryString
		string sQueryString = Request.QueryString["ID"];
		// A missing ID gives null, which converts to 0 and means a new template. A non-numeric
		// value throws a FormatException.
		nID = Convert.ToInt32(sQueryString);

		if (!IsPostBack)
		{
			Label tTitle = (Label)ListHeader1.FindControl("Title");
			tTitle.Text = Resources.Resource.Template;

			// Confirmation Dialog Window
			Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

			// Check the role security
			Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, (nID != 0)?(int)CRoles.AccessType.ACCESS_WRITE_APPEND:(int)CRoles.AccessType.ACCESS_WRITE_NEW);

			// Check if it's new or an update
			if (nID != 0)
			{
		         Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, (int)CRoles.AccessType.ACCESS_REMOVE);

				// Connect to the DB
				OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
				
				// Try to retrieve the template
				try
				{
					// Open the connection
					con.Open();

					// Create a select query
					OleDbCommand cmd = new OleDbCommand("select * from TTemplate where TEMPLATE_ID = " + nID.ToString(), con);

					// Execute the query
					OleDbDataReader dr = cmd.ExecuteReader();

					// Only the first matching row is read. When no row matches, the fields stay
					// empty and a warning is shown.
					if (dr.Read() == true)
					{
						// Get the current values from the database
						Name.Text = Convert.ToString(dr["TEMPLATE_NAME"]);
						Description.Text = Convert.ToString(dr["TEMPLATE_DESCRIPTION"]);
						Subject.Text = Convert.ToString(dr["TEMPLATE_SUBJECT"]);
						// The body goes through GLOBAL.GetObjectDataText and not Convert.ToString,
						// because it is stored as binary.
						Body.Value = GLOBAL.GetObjectDataText(dr["TEMPLATE_BODY"]);
						ID.Text = Convert.ToString(dr["TEMPLATE_ID"]);
					}
					else
					{
						Label1.Visible = true;
						Label1.Text = Resources.Resource.Warning_RecordNotFound;
					}

					// Close the reader and connection
					dr.Close();
					con.Close();
				}
				catch (Exception ex)
				{
					// Warn the user
					Label1.Visible = true;
					Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
					GLOBAL.LogMsg(Label1.Text);

					// Close the connection if still open
					if (con.State == ConnectionState.Open) con.Close();
				}
			}
			else
			{
				// This is a new record, hide ID
				LabelID.Visible = false;
				ID.Visible = false;
			}
		}
	}

	protected void Button_Save_Click(object sender, EventArgs e)
	{
		bool bUpdateDone = false;

		// Check the role security
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, (nID != 0)?(int)CRoles.AccessType.ACCESS_WRITE_APPEND:(int)CRoles.AccessType.ACCESS_WRITE_NEW))
		{
			Response.Redirect("Default.aspx");
			return;
		}

		// Open connection to DB
		OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		try
		{
			// Open the connection
			con.Open();

			OleDbCommand ocmd = null;
			if (nID == 0)																	// NEW
			{
				// For Oracle I should get the ID from the internal function that returns it base on the sequence
				if (GLOBAL.m_bOracle)
					ocmd = new OleDbCommand("insert into TTemplate (TEMPLATE_NAME, TEMPLATE_DESCRIPTION, TEMPLATE_SUBJECT, TEMPLATE_BODY, TEMPLATE_NATIVEID, TEMPLATE_ORGUNIT_ID, TEMPLATE_FLAGS) values(?,?,?,?,?,?,?)", con);
				else
				{
					// The new key is one above the highest existing TEMPLATE_ID, so with a highest
					// ID of 17 the new row gets 18.
					int nNewID = GLOBAL.SqlGetNumber("select MAX(TEMPLATE_ID) from TTemplate") + 1;
					ocmd = new OleDbCommand("insert into TTemplate (TEMPLATE_ID, TEMPLATE_NAME, TEMPLATE_DESCRIPTION, TEMPLATE_SUBJECT, TEMPLATE_BODY, TEMPLATE_NATIVEID, TEMPLATE_ORGUNIT_ID, TEMPLATE_FLAGS) values(" + nNewID.ToString() + ",?,?,?,?,?,?,?)", con);
				}
			}
			else																			// UPDATE
				ocmd = new OleDbCommand("update TTemplate set TEMPLATE_NAME=?, TEMPLATE_DESCRIPTION=?, TEMPLATE_SUBJECT=?, TEMPLATE_BODY=?, TEMPLATE_NATIVEID=?, TEMPLATE_ORGUNIT_ID=?, TEMPLATE_FLAGS=? where TEMPLATE_ID = " + nID.ToString(), con);
			// OLE DB binds parameters by position, not by name. These seven Add calls must stay in
			// the same order as the ? placeholders in every insert and update statement above.
			ocmd.Parameters.Add("TEMPLATE_NAME", OleDbType.VarChar, 256).Value = Name.Text;
			ocmd.Parameters.Add("TEMPLATE_DESCRIPTION", OleDbType.VarChar, 4000).Value = Description.Text;
			ocmd.Parameters.Add("TEMPLATE_SUBJECT", OleDbType.VarChar, 256).Value = Subject.Text;
			// For some reason the VarBinary (aka Blob) must be in this order: Parameter, Size, and assignment.
			// This is not the same with other fields (not Blob).
			OleDbParameter oparm = new OleDbParameter("@TEMPLATE_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(Body.Value));
			// The body is stored as bytes in the system's default ANSI code page, so reading it
			// back must decode with the same encoding. The parameter size above is the byte count
			// of the text in that encoding.
			oparm.Value = System.Text.Encoding.Default.GetBytes(Body.Value);
			ocmd.Parameters.Add(oparm);
			// NATIVEID and FLAGS are written as 0 on every save, including updates, so any earlier
			// values are overwritten.
			ocmd.Parameters.Add("TEMPLATE_NATIVEID", OleDbType.Integer).Value = 0;
			ocmd.Parameters.Add("TEMPLATE_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
			ocmd.Parameters.Add("TEMPLATE_FLAGS", OleDbType.Integer).Value = 0;
			ocmd.ExecuteNonQuery();
			// The flag is set only after ExecuteNonQuery returns. On any failure the page stays
			// open with the error shown and the typed values kept.
			bUpdateDone = true;
		}
		catch (Exception ex)
		{
			// Warn the user
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
		}

		// Close the connection if still open
		if (con.State == ConnectionState.Open) con.Close();

		// Go back to the TemplateList page
		if (bUpdateDone == true)
		{
			// The redirect sits outside the try block. Response.Redirect ends the request by
			// throwing, and inside the try that exception would reach the catch and be shown as an
			// error.
			Response.Redirect("TemplateList.aspx");
		}
	}

	protected void Button_Delete_Click(object sender, EventArgs e)
	{
		// Check the role security
		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 42, 0, (int)CRoles.AccessType.ACCESS_REMOVE))
		{
			Response.Redirect("Default.aspx");
			return;
		}

		// Delete the template
		GLOBAL.DeleteTemplate(nID);
		Response.Redirect("TemplateList.aspx");
	}
}
