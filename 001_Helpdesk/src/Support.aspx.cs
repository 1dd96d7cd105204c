/*
 * Lets a visitor post a support request and links it to a device. On first load, a dropdown is
 * filled with attribute strings from assets that match a fixed status and attribute type, and a
 * blank first entry with value "0" is added. Submitting creates a user from the contact fields and
 * inserts a ticket row with a parameterized OleDb command. It then creates an asset for that
 * ticket, shares it with the new user as owner, and records the chosen device, a ticket page
 * address built from the ticket UID, and the ticket number. The lookup button refills name and
 * phone from the user row that matches both the typed email and the session's user ID.
 */
using System;
using System.Configuration;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.OleDb;

public partial class AddIns_TalroDor_Support : System.Web.UI.Page
{
	protected new global::System.Web.Profile.DefaultProfile Profile
	{
		get
		{
			return ((global::System.Web.Profile.DefaultProfile)(this.Context.Profile));
		}
	}

	protected new global::ASP.global_asax ApplicationInstance
	{
		get
		{
			return ((global::ASP.global_asax)(this.Context.ApplicationInstance));
		}
	}
    protected void Page_Load(object sender, EventArgs e)
    {
        // The list is bound only on the first request, so on postbacks it keeps the visitor's
        // choice from view state; rebinding here would reset SelectedValue before the submit
        // handler reads it.
        if (!IsPostBack)
        {
            // Value and text are the same column, so SelectedValue on submit is the attribute
            // string itself.
            TalroDorDeviceList.DataValueField = "ATTRIBUTE_STRING";
            TalroDorDeviceList.DataTextField = "ATTRIBUTE_STRING";
            TalroDorDeviceList.DataSource = GLOBAL.GetList("select ATTRIBUTE_STRING from TAttribute, TAsset where ASSET_ID = ATTRIBUTE_ASSET_ID and ASSET_STATUS = 65536 and ATTRIBUTE_ATTRIBUTETYPE_ID = 16 order by ATTRIBUTE_STRING");
            TalroDorDeviceList.DataBind();
            // The blank entry is inserted after DataBind so that binding does not remove it; its
            // value "0" is what the submit handler resets the list to, and it is stored as the
            // device attribute if nothing else is picked.
            TalroDorDeviceList.Items.Insert(0, "");
            TalroDorDeviceList.Items[0].Value = "0";
        }
    }
 
    protected void Button_Submit_Click(object sender, EventArgs e)
    {
        string email = Email.Text;
        string firstname = FirstName.Text;
        string lastname = LastName.Text;
        string phone = Phone.Text;
        // The address parts are joined with newlines into one value, e.g. "Main
        // St\nSpringfield\n12345\nUS".
        string street = Street.Text + "\n" + City.Text + "\n" + ZIP.Text + "\n" + Country.Text;
        // The returned user_id becomes the ticket's TICKET_USER_ID and the owner of the asset
        // share; the last argument matches the TICKET_ORGUNIT_ID literal used below.
        int user_id = GLOBAL.AddUser(email, firstname, lastname, phone, street, 0, (int)User_Statuses.LDAP, (int)User_Types.Customer, 43);
        int item_id = 0;
        OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            int ticket_id = GLOBAL.GetAutoNumber("TTicket", GLOBAL.GetCurrentOrgUnit(), 0, "");
            // This UID is written to the ticket row and also embedded in the asset's web
            // attribute, which ties the two records together.
            string ticket_uid = GLOBAL.NewGuid();
            myConnection.Open();
            // OleDb binds "?" placeholders by position, not by name, so the parameters below must
            // be added in exactly the column order listed here.
            OleDbCommand myCommand = new OleDbCommand("insert into TTicket (TICKET_UID, TICKET_NUMBER, TICKET_DATE, TICKET_TYPE_ID, TICKET_PRIORITY_ID, TICKET_CHANNEL_ID, TICKET_CATEGORY_ID, TICKET_STATUS_ID, TICKET_USER_ID, TICKET_ADMIN_ID, TICKET_TEAM_ID, TICKET_CUSTOMER_ID, TICKET_SUBJECT, TICKET_BODY, TICKET_DATEDUE, TICKET_ORGUNIT_ID) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", myConnection);
            myCommand.Parameters.Add("TICKET_UID", OleDbType.VarChar, 256).Value = ticket_uid;
            myCommand.Parameters.Add("TICKET_NUMBER", OleDbType.Integer).Value = ticket_id;
            myCommand.Parameters.Add("TICKET_DATE", OleDbType.Date).Value = System.DateTime.Now;
            myCommand.Parameters.Add("TICKET_TYPE_ID", OleDbType.Integer).Value = 0;
            myCommand.Parameters.Add("TICKET_PRIORITY_ID", OleDbType.Integer).Value = 3;
            myCommand.Parameters.Add("TICKET_CHANNEL_ID", OleDbType.Integer).Value = 1;
            myCommand.Parameters.Add("TICKET_CATEGORY_ID", OleDbType.Integer).Value = 0;
            myCommand.Parameters.Add("TICKET_STATUS_ID", OleDbType.Integer).Value = 1;
            myCommand.Parameters.Add("TICKET_USER_ID", OleDbType.Integer).Value = user_id;
            myCommand.Parameters.Add("TICKET_ADMIN_ID", OleDbType.Integer).Value = 0;
            myCommand.Parameters.Add("TICKET_TEAM_ID", OleDbType.Integer).Value = 0;
            myCommand.Parameters.Add("TICKET_CUSTOMER_ID", OleDbType.Integer).Value = 0;
            myCommand.Parameters.Add("TICKET_SUBJECT", OleDbType.VarChar, 256).Value = "[Web Posted TalroDor Ticket]";
            // The body is sent as bytes in the system's default code page; the size comes from
            // GetByteCount, so the declared length matches the byte array built on the next line.
            OleDbParameter parameter = new OleDbParameter("@TICKET_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(Body.Text));
            parameter.Value = System.Text.Encoding.Default.GetBytes(Body.Text);
            myCommand.Parameters.Add(parameter);
            // DBNull leaves the due date empty instead of sending a date.
            myCommand.Parameters.Add("TICKET_DATEDUE", OleDbType.Date).Value = DBNull.Value;
            myCommand.Parameters.Add("TICKET_ORGUNIT_ID", OleDbType.Integer).Value = 43;
            myCommand.ExecuteNonQuery();
            // Read on the same open connection that ran the insert; item_id is the ticket end of
            // the entity link added further down.
            item_id = GLOBAL.GetLastInsertedItemID(myConnection, "TTicket");
            int asset_id = GLOBAL.AddAsset((int)Certificates.IPPhone, 0, 220, (int)Asset_Statuses.Ordered);
            GLOBAL.SetAttributeString(asset_id, 0, (int)Attribute_Types.MAC_Address, TalroDorDeviceList.SelectedValue);
            GLOBAL.SetAttributeString(asset_id, 0, (int)Attribute_Types.Server_WWW, "http://www.support-portal.example/support/TicketPage.aspx?UID=" + ticket_uid);
            GLOBAL.SetAttributeNumber(asset_id, 0, (int)Attribute_Types.VoiceMail_Number, ticket_id);
            GLOBAL.AddEntityLink((int)Entities.TICKET_ENTITY, item_id, (int)Link_Types.Device, asset_id, 0);
            GLOBAL.AddAssetShare(asset_id, user_id, (int)Share_Types.Owner);
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("Button_Submit_Click: " + ex.Message.ToString());
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            // The connection is closed here and the method returns, so the thank-you label is not
            // shown and the form keeps what the visitor typed.
            if (myConnection.State == ConnectionState.Open)
            {
                myConnection.Close();
            }
            return;
        }
        if (myConnection.State == ConnectionState.Open)
        {
            myConnection.Close();
        }
        // Show results page
        LabelThankYou.Visible = true;
        // Clearing the fields only after success leaves the input in place for a retry when an
        // error occurs.
        TalroDorDeviceList.SelectedValue = "0";
        Body.Text = "";
        Email.Text = "";
        FirstName.Text = "";
        LastName.Text = "";
        Phone.Text = "";
        Street.Text = "";
        City.Text = "";
        ZIP.Text = "";
        Country.Text = "";
    }
    protected void Button_Existing_Click(object sender, EventArgs e)
    {
        // With no email there is nothing to look up, so no connection is opened.
        if (Email.Text.Length == 0)
        {
            return;
        }
        OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            myConnection.Open();
            OleDbCommand myCommand = new OleDbCommand("select * from TUser where USER_EMAIL = ? and USER_ID = ?", myConnection);
            myCommand.Parameters.Add("USER_EMAIL", OleDbType.VarChar).Value = Email.Text;
            // A row must match both the typed email and the user ID stored in the session.
            myCommand.Parameters.Add("USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(Session["UserID"]);
            OleDbDataReader myDataReader = myCommand.ExecuteReader();
            // Only the first row is read; if none matches, the name and phone fields are left as
            // they are.
            if (myDataReader.Read())
            {
                FirstName.Text = Convert.ToString(myDataReader["USER_NAME"]);
                LastName.Text = Convert.ToString(myDataReader["USER_SURNAME"]);
                Phone.Text = Convert.ToString(myDataReader["USER_PHONE"]);
            }
            myDataReader.Close();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
        // The catch block does not return, so this close runs on both the success path and the
        // error path.
        if (myConnection.State == ConnectionState.Open)
        {
            myConnection.Close();
        }
    }

}
