/*
 * Logs an uninstall event and then collects optional feedback about it. On the first request of a
 * session, InitializeCulture reads the Language and Version query values, picks a UI culture,
 * inserts a TUninstall row through Insert and keeps the new row's ID in session. Page_Load then
 * sets Session["Initialized"], so later requests skip that block, and on the first GET it chooses
 * a logo link and tracking script by language. Save_Click updates the same row, found through
 * Session["UNINSTALL_ID"], with the form answers, emails them to a receiver picked from the
 * Language kept in view state, and redirects on success.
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
using System.Security;
using System.Security.Principal;
using System.Xml.Xsl;
using System.Xml.XPath;
using System.Web.Configuration;
using System.Net.Mail;
using System.DirectoryServices;
using System.Threading;
using System.Globalization;
using System.Web.Security;
using System.Web.SessionState;
using System.Data.OleDb;
using System.Web.Profile;

public partial class AddIn_Uninstall : BasePage, IRequiresSessionState
{
    /// <summary>
    /// Filled from the query string only inside InitializeCulture's first-request block; on any
    /// other request they keep these empty values until something reloads them from view state.
    /// </summary>
    private string sVersion = "";
    private string sLanguage = "";

    /// <summary>
    /// Org unit whose description equals the requested language; Insert writes it to
    /// UNINSTALL_ORGUNIT_ID.
    /// </summary>
    private int nOrgUnitID = 0;

    /// <summary>
    /// Runs before controls load, so the culture set here decides which resource strings Page_Load
    /// and Save_Click read. The block runs until Page_Load stores "1" in Session["Initialized"].
    /// </summary>
    protected override void InitializeCulture()
    {
        if (GLOBAL.GetObjectInt(Session["Initialized"]) == 0)
        {
            // tohle je pro default, ked je tam url i na AddIn_Uninstall.aspx
            nOrgUnitID = GLOBAL.SqlGetNumber("select ORGUNIT_ID from TOrgUnit where ORGUNIT_PARENT_ID is null");

            sLanguage = Request.QueryString["Language"];

            // Doubling single quotes keeps the value inside the SQL literal, so O'Brien becomes
            // 'O''Brien'.
            nOrgUnitID = GLOBAL.SqlGetNumber("select ORGUNIT_ID from TOrgUnit where ORGUNIT_DESCRIPTION = '" + (sLanguage ?? "").Replace("'", "''") + "'");

            string sCurrentCulture = "en-US";
            // A missing Language parameter leaves sLanguage null, which is compared as empty and
            // keeps en-US.
            if ((sLanguage ?? "").ToUpper() == "Czech".ToUpper()) sCurrentCulture = "cs-CZ";
            // These comparisons ignore case, so "polish" gives pl-PL; Page_Load compares with
            // exact case, so that request would get the culture but not the Polish logo link or
            // tracking ID.
            if ((sLanguage ?? "").ToUpper() == "Polish".ToUpper()) sCurrentCulture = "pl-PL";
            if ((sLanguage ?? "").ToUpper() == "English".ToUpper()) sCurrentCulture = "en-US";
            if ((sLanguage ?? "").ToUpper() == "Russian".ToUpper()) sCurrentCulture = "ru-RU";

            sVersion = Request.QueryString["Version"];

            // Insert reads language and version back from view state, so they must be stored
            // before it is called.
            this.ViewState["Language"] = sLanguage;
            this.ViewState["Version"] = sVersion;

            // Runs while the thread still has the server's default culture, so any error text
            // Insert writes uses default-culture resources.
            Insert();

            // Both cultures are set so that resource lookups (UI culture) and date and number
            // formatting (culture) follow the chosen language.
            Thread.CurrentThread.CurrentUICulture = new CultureInfo(sCurrentCulture);
            Thread.CurrentThread.CurrentCulture = new CultureInfo(sCurrentCulture);
        }

        base.InitializeCulture();
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // title
        this.Page.Title = Resources.Resource.AddIn_Uninstall_Title;

        // Runs on the first GET only; postbacks reuse the view state stored below,
        // so the logo link and tracking script are not rebuilt from the empty fields.
        if (IsPostBack == false)
        {
            Session["Initialized"] = "1";
            // Writing the language again after Init means view state stores it while tracking is
            // on, so Save_Click's postback can read it. On a second GET in the same session,
            // sLanguage is still empty here, so the stored language becomes empty.
            this.ViewState["Language"] = this.sLanguage;

            String strGoogle = "<script src='http://www.google-analytics.com/urchin.js' type='text/javascript'>\r\n" +
                        "                        </script>\r\n" +
                        "                        <script type='text/javascript'>\r\n" +
                        "                          _uacct='UA-xxxx-x';\r\n" +
                        "                          urchinTracker();\r\n" +
                        "                        </script>";
            // Each known language swaps the placeholder tracking ID and sets the logo target; any
            // other value leaves the placeholder and the logo link unchanged.
            if (this.sLanguage == "Czech")
            {
                this.ImageButtonLogo.PostBackUrl = "http://www.vendor.example";
                strGoogle = strGoogle.Replace("UA-xxxx-x", "UA-000000-1");
            }
            if (this.sLanguage == "Polish")
            {
                this.ImageButtonLogo.PostBackUrl = "http://www.vendor-pl.example";
                strGoogle = strGoogle.Replace("UA-xxxx-x", "UA-000000-2");
            }
            if (this.sLanguage == "English")
            {
                this.ImageButtonLogo.PostBackUrl = "http://www.vendor-biz.example";
                strGoogle = strGoogle.Replace("UA-xxxx-x", "UA-000000-3");
            }
            if (this.sLanguage == "Russian")
            {
                this.ImageButtonLogo.PostBackUrl = "http://www.vendor.example/ru";
                strGoogle = strGoogle.Replace("UA-xxxx-x", "UA-000000-4");
            }

            ClientScript.RegisterClientScriptBlock(this.GetType(), "GoogleAnalytics", strGoogle);
        }
    }

    /// <summary>
    /// Adds one TUninstall row per first visit. Errors are written into the response instead of
    /// being thrown, so the page still renders.
    /// </summary>
    protected void Insert()
    {
        this.sLanguage = (string)this.ViewState["Language"];
        this.sVersion = (string)this.ViewState["Version"];

        OleDbConnection cn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            cn.Open();

            // OleDb binds "?" markers by position, not by name, so the Parameters.Add calls must
            // stay in the same order as the column list. FLAGS and WHY start at 0 until feedback
            // is saved.
            OleDbCommand cmd = new OleDbCommand("insert into TUninstall (" +
                                "UNINSTALL_DATE, " +
                                "UNINSTALL_IP, " +
                                "UNINSTALL_HOSTNAME, " +
                                "UNINSTALL_VERSION, " +
                                "UNINSTALL_LANGUAGE, " +
                                "UNINSTALL_ORGUNIT_ID, " +
                                "UNINSTALL_FLAGS, " +
                                "UNINSTALL_WHY) " +
                        "values(?,?,?,?,?,?,0,0)", cn);

            cmd.Parameters.Add("UNINSTALL_DATE", OleDbType.Date).Value = System.DateTime.Now;

            string sIp = Request.UserHostAddress.ToString();
            cmd.Parameters.Add("UNINSTALL_IP", OleDbType.VarChar, 256).Value = sIp;

            cmd.Parameters.Add("UNINSTALL_HOSTNAME", OleDbType.VarChar, 256).Value = GLOBAL.IpToHost(sIp);
            cmd.Parameters.Add("UNINSTALL_VERSION", OleDbType.VarChar, 256).Value = sVersion;
            cmd.Parameters.Add("UNINSTALL_LANGUAGE", OleDbType.VarChar, 256).Value = sLanguage;
            cmd.Parameters.Add("UNINSTALL_ORGUNIT_ID", OleDbType.Integer).Value = nOrgUnitID;

            cmd.ExecuteNonQuery();

            // Save_Click updates the row with this ID; if the insert failed, the key is never set.
            Session["UNINSTALL_ID"] = GLOBAL.GetLastInsertedItemID(cn, "TUninstall").ToString();
        }
        catch (Exception ex)
        {
            Response.Write(Resources.Resource.Error + ": " + ex.Message.ToString());
        }

        // Runs after both success and failure, so the connection is closed either way.
        if (cn.State == ConnectionState.Open)
        {
            cn.Close();
        }
    }

    /// <summary>
    /// Updates the row created by Insert and mails the feedback. The redirect happens only if both
    /// the update and the mail succeed.
    /// </summary>
    protected void Save_Click(object sender, System.EventArgs e)
    {
        bool bRedirect = false;
        OleDbConnection cn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            cn.Open();

            OleDbCommand cmd = new OleDbCommand("update TUninstall set " +
                                "UNINSTALL_NAME=?, " +
                                "UNINSTALL_COMPANY=?, " +
                                "UNINSTALL_EMAIL=?, " +
                                "UNINSTALL_NOTE=?, " +
                                "UNINSTALL_WHY=?, " +
                                "UNINSTALL_FLAGS=1 " +
                        "where UNINSTALL_ID = ?", cn);

            cmd.Parameters.Add("UNINSTALL_NAME", OleDbType.VarChar, 256).Value = "";
            cmd.Parameters.Add("UNINSTALL_COMPANY", OleDbType.VarChar, 256).Value = "";
            cmd.Parameters.Add("UNINSTALL_EMAIL", OleDbType.VarChar, 256).Value = Email.Text;
            cmd.Parameters.Add("UNINSTALL_NOTE", OleDbType.VarChar, 4096).Value = Note.Text;

            // Each checked reason sets one bit; checking reasons 1 and 3 gives 0x01 | 0x04 = 5.
            int nWhy = 0;
            nWhy |= CheckBoxWhy1.Checked ? 0x01 : 0x0;
            nWhy |= CheckBoxWhy2.Checked ? 0x02 : 0x0;
            nWhy |= CheckBoxWhy3.Checked ? 0x04 : 0x0;

            cmd.Parameters.Add("UNINSTALL_WHY", OleDbType.Integer).Value = nWhy;
            cmd.Parameters.Add("UNINSTALL_ID", OleDbType.Integer).Value = Convert.ToString(Session["UNINSTALL_ID"]);

            cmd.ExecuteNonQuery();

            SmtpClient smtp = new SmtpClient();
            System.Net.Mail.MailMessage msg = new System.Net.Mail.MailMessage();

            // smtp
            smtp.Host = CSettings.GetString("SmtpServer");
            smtp.Port = CSettings.GetNumber("SmtpPort");

            // adressees
            string sFrom = "uninstall@vendor.example";
            msg.From = new MailAddress(sFrom, sFrom);
            // Reply-To is set only when the entered text passes EmailMatch, so an invalid entry
            // cannot make the MailAddress constructor throw.
            if (GLOBAL.EmailMatch(Email.Text))
            {
                msg.ReplyTo = new MailAddress(Email.Text, Email.Text);
            }

            msg.Subject = "Uninstall Feedback";

            // odkud to ide
            string sReceiver = "uninstall@vendor.example";
            // Reloaded from view state because on a postback the field still holds its empty
            // starting value.
            this.sLanguage = (string)this.ViewState["Language"];
            if (this.sLanguage == "Polish")
            {
                sReceiver = "feedback@partner-pl.example";
            }
            if (this.sLanguage == "Russian")
            {
                sReceiver = "feedback@partner-ru.example";
            }
            msg.To.Add(sReceiver);
            // The support copy is added only when a note was written.
            if (Note.Text.Length > 0)
                msg.CC.Add("support@vendor.example");

            string sWhy = "";
            if (CheckBoxWhy1.Checked) sWhy += Resources.Resource.AddIn_Uninstall_Why1 + "\n";
            if (CheckBoxWhy2.Checked) sWhy += Resources.Resource.AddIn_Uninstall_Why2 + "\n";
            if (CheckBoxWhy3.Checked) sWhy += Resources.Resource.AddIn_Uninstall_Why3 + "\n";
            msg.Body = Note.Text + "\n\n\nWhy:\n" + sWhy + "\nEmail:\n" + Email.Text;

            // sender
            smtp.Send(msg);

            // Reached only after Send returns; if Send throws, the row is already updated, but the
            // label shows the error and the page does not redirect.
            bRedirect = true;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
        }

        if (cn.State == ConnectionState.Open)
        {
            cn.Close();
        }
        
        // Kept outside the try because Response.Redirect ends the request by aborting the thread,
        // which the catch would otherwise show as an error; it also lets the connection close
        // first.
        if (bRedirect == true)
            Response.Redirect(ConfigurationManager.AppSettings["Uninstall_DoneUrl"] ?? "http://www.vendor.example");
    }

}
