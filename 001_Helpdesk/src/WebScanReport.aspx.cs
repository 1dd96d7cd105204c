/*
 * Waits for a scan of the computer named by the UID query value to be recorded, then shows its
 * results and a feedback form. The waiting uses an ASP.NET client callback: RaiseCallbackEvent
 * polls the database once per second, and the client gets back the page URL with Status=OK. On
 * that reload, Page_Load binds the hardware, software and hotfix grids and runs two statistics
 * queries for the computer. Save_Click stores the email and note against the session's WEBSCAN_ID,
 * mails any non-empty note, and redirects to a configured URL only if every step succeeded.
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
using System.Net.Mail;

public partial class AddIns_WebScan_WebScanReport : System.Web.UI.Page, System.Web.UI.ICallbackEventHandler
{    
    /// <summary>
    /// Filled by RaiseCallbackEvent and read back by GetCallbackResult within the same callback
    /// request.
    /// </summary>
    string returnstring;

    public String sCallBackFunctionInvocation;

    private String sUID;
    private String sStatus;

    /// <summary>
    /// Doubles single quotes so a value can sit inside a quoted SQL literal, and turns null into an
    /// empty string. For example, O'Neil becomes O''Neil.
    /// </summary>
    private static String SqlText(String value)
    {
        return value == null ? "" : value.Replace("'", "''");
    }
    
    protected void Page_Load(System.Object sender, EventArgs e)
    {
        sUID = Request.QueryString["UID"];
        sStatus = Request.QueryString["Status"];      

        if (!IsPostBack)
        {
            Label Title = (Label)ListHeader1.FindControl("Title");
            Title.Text = "SelriRo WebScan";

            // Unlike the other page, the callback reference is built whether or not a UID was
            // supplied.
            sCallBackFunctionInvocation = this.Page.ClientScript.GetCallbackEventReference(this, "message", "processMyResult", "context", "processMyError", true);

            // Returning false from the client handler stops this button from posting the form
            // back.
            Button_ShowReport.Attributes.Add("onClick", "return false;"); 

            // The computer id is looked up once here and then passed to both statistics functions
            // below.
            int m_Computer_ID = GLOBAL.SqlGetNumber("select COMPUTER_ID from TComputer where COMPUTER_UID = '" + SqlText(sUID) + "'");

            if (sStatus != null)
            {
                LabelHardware.Visible = true;
                LabelSoftware.Visible = true;
                LabelHotFixes.Visible = true;
                // Data sources are attached only when Status is present, so the grids stay unbound
                // while the page is still waiting.
                GridView1.DataSourceID = "ObjectDataSource1";
                GridView1.DataBind();
                GridView2.DataSourceID = "ObjectDataSource2"; 
                GridView2.DataBind();
                GridView3.DataSourceID = "ObjectDataSource3";
                GridView3.DataBind();

                PanelComment.Visible = true;

                // Errors are caught, shown in Label1 and logged, so page rendering continues. The
                // connection is closed after the try on both paths.
                OleDbConnection aCon1 = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    aCon1.Open();

                    // The id is an int, so it is concatenated into the call without quoting.
                    OleDbCommand aCmd1 = new OleDbCommand("select * from GetProductInstStats1(" + m_Computer_ID.ToString() + ")", aCon1);

                    OleDbDataReader aReader1 = aCmd1.ExecuteReader();

                    while (aReader1.Read())
                    {
                        String sName = GLOBAL.GetObjectString(aReader1["NAME1"]);
                        int iCount = GLOBAL.GetObjectInt(aReader1["COUNT1"]);
                    }
                    aReader1.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }

                if (aCon1.State == ConnectionState.Open) aCon1.Close();

                // A fresh connection is made for the second query, with the same error handling as
                // the first.
                aCon1 = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    aCon1.Open();

                    OleDbCommand aCmd1 = new OleDbCommand("select * from GetProductInstStats2(" + m_Computer_ID.ToString() + ")", aCon1);

                    OleDbDataReader aReader1 = aCmd1.ExecuteReader();

                    while (aReader1.Read())
                    {
                        String sName = GLOBAL.GetObjectString(aReader1["NAME1"]);
                        int iCount = GLOBAL.GetObjectInt(aReader1["COUNT1"]);
                    }
                    aReader1.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }

                if (aCon1.State == ConnectionState.Open) aCon1.Close();
            }
        }
    }
    
    string System.Web.UI.ICallbackEventHandler.GetCallbackResult()
    {
        return returnstring;
    }

    void System.Web.UI.ICallbackEventHandler.RaiseCallbackEvent(string eventArgument)
    {
        if (sStatus == null)
        {
            string message = "";
            // Polls at most 600 times at one-second intervals. The result is empty if no matching
            // scan shows up in that time.
            for (int i = 0; i < 600; i++)
            {
                System.Threading.Thread.Sleep(1000);
                // Joins the computer to its scans by id and counts the scans whose SCAN_RECOGNIZE
                // is 0.
                int iCount = GLOBAL.SqlGetNumber("select count(*) from TComputer, TScan where COMPUTER_UID = '" + SqlText(sUID) + "' and COMPUTER_ID = SCAN_COMPUTER_ID and SCAN_RECOGNIZE = 0");
                if (iCount > 0)
                {
                    message = Request.Url.ToString() + "&Status=OK"; 
                    break;
                }
            }
            returnstring = message;
        }
    }

    protected void Save_Click(object sender, EventArgs e)
    {
        String MessageUrl = "";
        bool ok = false;

        OleDbConnection aCon2 = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            // If the session has no id, this yields an empty string. Convert.ToInt32 then throws
            // FormatException before the update runs, and the catch shows the error.
            String WebScanID = Convert.ToString(Session["WEBSCAN_ID"]);

            aCon2.Open();
            // OleDb binds ? placeholders by position, so the Parameters.Add calls must follow the
            // order of the placeholders.
            OleDbCommand aCmd1 = new OleDbCommand("update TWebScan set WEBSCAN_EMAIL=?, WEBSCAN_NOTE=?, WEBSCAN_FLAGS=1 where WEBSCAN_ID = ?", aCon2);
            aCmd1.Parameters.Add("WEBSCAN_EMAIL", OleDbType.VarChar, 256).Value = Email.Text;
            aCmd1.Parameters.Add("WEBSCAN_NOTE", OleDbType.VarChar, 4096).Value = Note.Text;
            aCmd1.Parameters.Add("WEBSCAN_ID", OleDbType.Integer).Value = Convert.ToInt32(WebScanID);
            aCmd1.ExecuteNonQuery();

            // The update has already run at this point. If sending the mail fails, the row stays
            // changed, but ok stays false and no redirect happens.
            if (Note.Text.Length > 0)
            {
                SmtpClient client = new SmtpClient();
                MailMessage mailMsg = new MailMessage();

                client.Host = CSettings.GetString("SmtpServer");
                client.Port = CSettings.GetNumber("SmtpPort");

                string from = "webscan@mail.example";
                // The user's own address becomes the sender only when it passes GLOBAL.EmailMatch;
                // otherwise the fixed default is used.
                if (GLOBAL.EmailMatch(Email.Text))
                    from = Email.Text;
                
                mailMsg.From = new MailAddress(from, from);
                mailMsg.Subject = "WebScan Feedback";
                string to = "feedback@mail.example";
                mailMsg.To.Add(to);
                mailMsg.Body = Note.Text + "\n\n\nEmail:\n" + Email.Text;
                client.Send(mailMsg);
            }

            ok = true;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
        }

        if (aCon2.State == ConnectionState.Open) aCon2.Close();

        // Falls back to a fixed URL when the WebScan_DoneUrl app setting is missing.
        MessageUrl = ConfigurationManager.AppSettings["WebScan_DoneUrl"] ?? "http://www.vendor.example";

        // On failure, no redirect happens and the page re-renders with the error in Label1.
        if (ok)
        {
            Response.Redirect(MessageUrl);
        }
    }
}
