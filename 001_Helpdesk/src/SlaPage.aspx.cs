/*
 * Edits or creates one SLA row in TSla, chosen by the ID query-string value; 0 or a missing ID
 * means a new row. The first load fills the category and type lists with a blank entry valued 0 at
 * the top and sets defaults. For an existing ID it then reads the row and copies its fields and
 * flag bits into the controls. Save builds an insert or an update from nID and fills positional
 * parameters in the SQL's column order. It returns to the SLA list only if the command ran without
 * an exception, and errors on either path are shown in Label1 and logged.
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

public partial class SlaPage : BasePage
{
	/// <summary>
	/// Page_Load sets this on every request, postbacks included, so Button_Save_Click sees the same
	/// value Page_Load used.
	/// </summary>
	private int nID;

	protected void Page_Load(object sender, EventArgs e)
	{
		if (!User.Identity.IsAuthenticated)
		{
			Response.Redirect("LoginPage.aspx");
		}

		if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, 1))
		{
			Response.Redirect("Default.aspx");
		}
		string s = Request.QueryString["ID"];
		// Convert.ToInt32 returns 0 for a null string, so a missing ID means a new record; a
		// non-numeric ID throws here.
		nID = Convert.ToInt32(s);
		if (!IsPostBack)
		{
			// Save needs access value 8 for an existing record and 2 for a new one, so the button
			// follows the action it would perform.
			Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 53, 0, nID != 0 ? 8 : 2);
			((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.SLA;
			Active.Checked = true;
			ResolutionTime.Text = "24";
			CategoryList.DataValueField = "ITEMCATEGORY_ID";
			CategoryList.DataTextField = "ITEMCATEGORY_NAME";
			CategoryList.DataSource = GLOBAL.GetCategoryList(1);
			CategoryList.DataBind();
			GLOBAL.HasItems(LabelCategoryList, CategoryList);
			// The blank entry is added after DataBind so binding does not replace it; its value 0
			// is what Save stores when no category is picked.
			CategoryList.Items.Insert(0, "");
			CategoryList.Items[0].Value = "0";
			TypeList.DataValueField = "ITEMTYPE_ID";
			TypeList.DataTextField = "ITEMTYPE_NAME";
			TypeList.DataSource = GLOBAL.GetTypeList(1);
			TypeList.DataBind();
			GLOBAL.HasItems(LabelTypeList, TypeList);
			TypeList.Items.Insert(0, "");
			TypeList.Items[0].Value = "0";
			TypeList.SelectedIndex = 0;
			if (nID != 0)
			{
				OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
				try
				{
					myConnection.Open();
					OleDbCommand myCommand = new OleDbCommand("select * from TSla where SLA_ID = " + nID.ToString(), myConnection);
					OleDbDataReader reader = myCommand.ExecuteReader();
					if (reader.Read())
					{
						int flags = Convert.ToInt32(reader["SLA_FLAGS"]);
						// SLA_FLAGS packs three check boxes as bits: 1 Active, 2 Basic, 4
						// OnlyByDate. For example, 5 checks Active and OnlyByDate and clears
						// Basic.
						Active.Checked = ((flags & 0x0001) > 0);
						Basic.Checked = ((flags & 0x0002) > 0);
						OnlyByDate.Checked = ((flags & 0x0004) > 0);
						Name.Text = Convert.ToString(reader["SLA_NAME"]);
						Description.Text = Convert.ToString(reader["SLA_DESCRIPTION"]);
						ResolutionTime.Text = Convert.ToString(reader["SLA_RESOLUTIONTIME"]);
						StartDate.Text = GLOBAL.GetObjectDate(reader["SLA_DATESTART"]);
						EndDate.Text = GLOBAL.GetObjectDate(reader["SLA_DATEEND"]);
						GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(reader["SLA_CATEGORY_ID"]));
						GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(reader["SLA_TYPE_ID"]));
					}
					else
					{
						// No row matched the ID, so the form keeps its defaults and shows a
						// warning.
						Label1.Visible = true;
						Label1.Text = Resources.Resource.Warning_RecordNotFound;
					}
					reader.Close();
				}
				catch (Exception ex)
				{
					Label1.Visible = true;
					Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
					GLOBAL.LogMsg(Label1.Text);
				}
				// Runs after both the success path and the catch, so the connection is closed
				// whenever Open succeeded.
				if (myConnection.State == ConnectionState.Open)
				{
					myConnection.Close();
				}
			}
		}
	}

	protected void Button_Save_Click(object sender, EventArgs e)
	{
		bool flag = false;
		OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
		try
		{
			myConnection.Open();
			OleDbCommand myCommand = null;
			if (nID == 0)
			{
				myCommand = new OleDbCommand("insert into TSla " +
				"(SLA_NAME, SLA_DESCRIPTION, SLA_TYPE_ID, SLA_CATEGORY_ID, SLA_RESOLUTIONTIME, SLA_DATESTART, SLA_DATEEND, SLA_ORGUNIT_ID, SLA_FLAGS) " +
				"values(?,?,?,?,?,?,?,?,?)", myConnection);
			}
			else
			{
				myCommand = new OleDbCommand("update TSla set SLA_NAME=?, SLA_DESCRIPTION=?, SLA_TYPE_ID=?, SLA_CATEGORY_ID=?, SLA_RESOLUTIONTIME=?, SLA_DATESTART=?, SLA_DATEEND=?, SLA_ORGUNIT_ID=?, SLA_FLAGS=? where SLA_ID = " + nID.ToString(), myConnection);
			}

			// OleDb binds ? placeholders by position, not by name, so these Add calls must stay in
			// the column order of both SQL strings.
			myCommand.Parameters.Add("SLA_NAME", OleDbType.VarChar, 256).Value = Name.Text;
			myCommand.Parameters.Add("SLA_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;
			myCommand.Parameters.Add("SLA_TYPE_ID", OleDbType.Integer).Value  = GLOBAL.GetObjectInt(TypeList.SelectedValue);
			myCommand.Parameters.Add("SLA_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
			// The text goes into an Integer parameter as it is; any conversion failure happens
			// inside the try and is reported through Label1.
			myCommand.Parameters.Add("SLA_RESOLUTIONTIME", OleDbType.Integer).Value = ResolutionTime.Text;
			myCommand.Parameters.Add("SLA_DATESTART", OleDbType.Date).Value = GLOBAL.MyParseDate(StartDate.Text);
			myCommand.Parameters.Add("SLA_DATEEND", OleDbType.Date).Value = GLOBAL.MyParseDate(EndDate.Text);
			myCommand.Parameters.Add("SLA_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
			// Uses the same bit layout Page_Load reads; for example, Active and Basic checked give
			// 1 | 2 = 3.
			int flags = (Active.Checked ? 1 : 0) | (Basic.Checked ? 2 : 0) | (OnlyByDate.Checked ? 4 : 0);
			myCommand.Parameters.Add("SLA_FLAGS", OleDbType.Integer).Value = flags;
			myCommand.ExecuteNonQuery();
			flag = true;
		}
		catch (Exception ex)
		{
			Label1.Visible = true;
			Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
			GLOBAL.LogMsg(Label1.Text);
		}
		if (myConnection.State == ConnectionState.Open)
		{
			myConnection.Close();
		}
		// Redirects only after ExecuteNonQuery succeeds; on an error the page stays so Label1's
		// message can be seen.
		if (flag)
		{
			Response.Redirect("SlaList.aspx");
		}
	}
}
