/*
 * Runs the login page: it shows the configured directory domain, reports any error left in
 * session, logs a user out when the Logout query value is positive, and sends a password-recovery
 * mail. A login attempt goes to LDAP_Auth when the adPath app setting is non-empty, and otherwise
 * goes to GLOBAL.CustomAuthenticate. Both paths issue a forms-authentication cookie and redirect
 * on success, or write the error into Label1. Page_Load runs on every request, so the logout and
 * session-error steps run on postbacks as well.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

using System.DirectoryServices;

public partial class LoginPage : BasePage
{
    // --------------------------------------------------------------------
    // Event handlers
    // --------------------------------------------------------------------
    protected void Page_Load(object sender, EventArgs e)
    {

        if (!IsPostBack)
        {
            // The same adPath setting is read again in Login1_Authenticate, so showing the Domain
            // box here and choosing LDAP there always agree.
            string sAdPath = GLOBAL.GetObjectString(System.Configuration.ConfigurationManager.AppSettings["adPath"]);
            if (sAdPath.Length > 0)
            {
                Domain.Visible = true;
                Domain.Text = sAdPath.Replace("LDAP://", "");
                LabelDomain.Visible = true;
            }
            System.Web.UI.Control control = Login1.FindControl("LoginButton");
            if (control != null && control is IButtonControl)
            {
                // Pressing Enter anywhere in the login control fires the login button's
                // client-side default-button handler, so the form submits through the login event
                // rather than through another button.
                Login1.Attributes.Add("onkeypress", string.Format("javascript:return WebForm_FireDefaultButton(event, '{0}')", control.ClientID));
            }
        }
        // The message is not removed from session here, so it shows again on every later load
        // until other code clears it.
        Object o = Session["ErrorMsg"];
        if (o != null)
        {
            Label1.Visible = true;
            Label1.Text = Convert.ToString(o);
            GLOBAL.LogMsg(Label1.Text);
        }

        // Always run
        String query = Request.QueryString["Logout"];
        // A missing Logout value converts to 0 and skips the block, while a non-numeric value
        // makes Convert.ToInt32 throw.
        int n = Convert.ToInt32(query);
        if (n > 0)
        {
            int userid = GLOBAL.GetObjectInt(Session["UserID"]);
            if (userid > 0)
            {
                int flags = GLOBAL.SqlGetNumber("select USER_FLAGS from TUser where USER_ID = " + userid.ToString());
                // Clears only the bit with value 65536 and keeps the others. For example, flags
                // 65537 become 1.
                flags = flags & ~65536;
                GLOBAL.SqlExecute("update TUser set USER_FLAGS = " + flags.ToString() + " where USER_ID = " + userid.ToString());
            }
            Session["UserID"] = 0;

            //
            // .NET specific
            //
            HttpCookie x_cookie = Response.Cookies[FormsAuthentication.FormsCookieName];
            // Setting the expiry to the current time makes the browser drop the forms cookie.
            // SignOut then removes the authentication for this response.
            x_cookie.Expires = System.DateTime.Now;
            FormsAuthentication.SignOut();
        }
    }

    // --------------------------------------------------------------------
    // Active Directory Authentication 
    // --------------------------------------------------------------------
    protected void LDAP_Auth(string sAdPath)
    {
        bool success = false;
        FormsAuth.LdapAuthentication adAuth = new FormsAuth.LdapAuthentication(sAdPath);
        try
        {
            string error = "";
            // When the check fails, the error text set by reference is shown to the user and
            // logged.
            if (true == adAuth.IsAuthenticated(Domain.Text, Login1.UserName, Login1.Password, ref error))
            {
                bool persistent = Login1.RememberMeSet;
                // The ticket lasts 60 minutes from now and carries the remember-me choice as its
                // persistence flag.
                FormsAuthenticationTicket ticket = new FormsAuthenticationTicket(
                    1,
                    Login1.UserName,
                    System.DateTime.Now,
                    System.DateTime.Now.AddMinutes(60),
                    persistent,
                    FormsAuthentication.FormsCookiePath);

                // Encrypt the ticket.
                string encryptedTicket = FormsAuthentication.Encrypt(ticket);

                // Create a cookie and add the encrypted ticket to the cookie as data.
                HttpCookie authCookie = new HttpCookie(FormsAuthentication.FormsCookieName, encryptedTicket);
                // The expiry is set only for persistent logins. Otherwise it stays a session
                // cookie that is dropped when the browser closes.
                if (persistent)
                {
                    authCookie.Expires = ticket.Expiration;
                }

                // Add the cookie to the outgoing cookies collection.
                Response.Cookies.Add(authCookie);

                success = true;
            }
            else
            {
                Label1.Visible = true;
                Label1.Text = error;
                GLOBAL.LogMsg(Label1.Text);
            }
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message;
            GLOBAL.LogMsg(Label1.Text);
        }

        // The redirect sits outside the try block, so a ThreadAbortException that
        // Response.Redirect may raise is not caught and shown as a login error.
        if (success)
        {
            String s = User.Identity.Name;

            // .NET Forms Authentication API
            String redirectUrl = FormsAuthentication.GetRedirectUrl(Login1.UserName, false);
            GLOBAL.LogMsg(redirectUrl);
            Response.Redirect(redirectUrl);
        }
    }

    // --------------------------------------------------------------------
    // Login event
    // --------------------------------------------------------------------
    protected void Login1_Authenticate(object sender, AuthenticateEventArgs e)
    {
        string sAdPath = GLOBAL.GetObjectString(System.Configuration.ConfigurationManager.AppSettings["adPath"]);
        if (sAdPath.Length > 0)
        {
            LDAP_Auth(sAdPath);
        }
        else
        {
            // The org unit is reset to 0 before every forms login attempt, whether or not it
            // succeeds.
            Session["OrgUnit"] = 0;
            string error = "";
            Session["UserID"] = GLOBAL.CustomAuthenticate("Forms", Login1.UserName, Login1.Password, Request.UserHostAddress.ToString(), ref error);
            // A user id greater than 0 means success. Zero or a failed conversion is treated as a
            // rejected login.
            if (GLOBAL.GetObjectInt(Session["UserID"]) > 0)
            {
                // .NET Forms Authentication API
                String redirectUrl = FormsAuthentication.GetRedirectUrl(Login1.UserName, Login1.RememberMeSet);
                FormsAuthentication.SetAuthCookie(Login1.UserName, Login1.RememberMeSet);
                if (Login1.RememberMeSet)
                {
                    HttpCookie ck = Response.Cookies[FormsAuthentication.FormsCookieName];
                    // With remember-me set, the cookie written by SetAuthCookie gets an expiry
                    // fixed at seven days from now.
                    ck.Expires = System.DateTime.Now + new System.TimeSpan(7, 0, 0, 0);
                }
                Response.Redirect(redirectUrl);

            }
            else
            {
                Label1.Visible = true;
                Label1.Text = error;
            }
        }
    }

    // --------------------------------------------------------------------
    //
    // --------------------------------------------------------------------
    protected void Button_ForgotPassword_Click(object sender, EventArgs e)
    {
        // These three controls start hidden, and Button_Submit_Click depends on the email box that
        // is made visible here.
        Label_PwdRecovery_Email.Visible = true;
        PwdRecovery_Email.Visible = true;
        Button_Submit.Visible = true;
    }

    // --------------------------------------------------------------------
    //
    // --------------------------------------------------------------------
    protected void Button_Submit_Click(object sender, EventArgs e)
    {
        OleDbConnection myConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        string mail_subject = "";
        string mail_body = "";
        bool send_mail = false;

        try
        {
            myConnection.Open();

            // Only the first row matching the email is used. Duplicate addresses resolve to
            // whichever row the database returns first.
            OleDbCommand myCommand = new OleDbCommand("select * from TUser where USER_EMAIL = ?", myConnection);
            myCommand.Parameters.AddWithValue("?", PwdRecovery_Email.Text);
            OleDbDataReader myReader = myCommand.ExecuteReader();

            if (myReader.Read())
            {
                string USER_USERNAME = Convert.ToString(myReader["USER_USERNAME"]);
                string USER_PASSWORD = Convert.ToString(myReader["USER_PASSWORD"]);

                {
                    // The stored value is passed through Decode, and the result is what goes into
                    // the mail body.
                    USER_PASSWORD = MyBlowfishCS.Class1.Decode(USER_PASSWORD);
                }

                // The account counts as enabled when bit 1 of USER_STATUS is set. For example,
                // status 3 is enabled and status 2 is disabled.
                Boolean enabled = ((Convert.ToInt32(myReader["USER_STATUS"]) & 1) > 0) ? true : false;
                // The reader is closed before the next command, because the OleDb connection
                // allows only one open data reader at a time.
                myReader.Close();

                if (enabled)
                {
                    // The template is selected by its native id. If no such row exists, send_mail
                    // stays false and the user gets no message at all.
                    myCommand = new OleDbCommand("select * from TTemplate where TEMPLATE_NATIVEID = 4", myConnection);
                    myReader = myCommand.ExecuteReader();

                    if (myReader.Read())
                    {

                        object o = myReader["TEMPLATE_BODY"];
                        if (!GLOBAL.IsNull2(o))
                        {
                            // The body is stored as bytes and decoded with the system default
                            // encoding, so the placeholders must be stored in that encoding to be
                            // found.
                            mail_body = System.Text.Encoding.Default.GetString((byte[])o);
                        }
                        mail_subject = Convert.ToString(myReader["TEMPLATE_SUBJECT"]);

                        mail_body = mail_body.Replace("%USER_USERNAME%", USER_USERNAME);
                        mail_body = mail_body.Replace("%USER_PASSWORD%", USER_PASSWORD);

                        send_mail = true;
                    }

                    myReader.Close();

                }
                else
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error_UserIsDisabled;
                    GLOBAL.LogMsg(Label1.Text);
                }
            }
            else
            {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Error_UserDoesNotExist;
                GLOBAL.LogMsg(Label1.Text);
            }

            // The connection is closed before any SMTP work, so a slow mail server does not hold
            // it open.
            myConnection.Close();
        }
        catch (System.Exception theException)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + theException.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);

            // Closes the connection only if the failure happened after Open succeeded.
            if (myConnection.State == System.Data.ConnectionState.Open)
            {
                myConnection.Close();
            }
        }

        // Mail is sent only after a user row and a template were both read without an exception.
        if (send_mail)
        {
            System.Net.Mail.SmtpClient smtp = new System.Net.Mail.SmtpClient(); //Create UTF-8 STMP formatted message
            System.Net.Mail.MailMessage message = new System.Net.Mail.MailMessage();
            try
            {
                smtp.Host = CSettings.GetString("SmtpServer");
                // Host, port and sender all come from CSettings. A missing or bad value raises an
                // exception, which the catch below reports.
                smtp.Port = CSettings.GetNumber("SmtpPort");

                message.From = new System.Net.Mail.MailAddress(CSettings.GetString("FromAddress"), CSettings.GetString("FromName"));
                message.To.Add(PwdRecovery_Email.Text);
                message.Subject = mail_subject;
                message.IsBodyHtml = true;
                message.Body = mail_body;
                smtp.Send(message);

                // The address box is cleared only after Send returns, so a failed send leaves the
                // address for another try.
                PwdRecovery_Email.Text = "";

                Label1.Visible = true;
                Label1.Text = Resources.Resource.OK;
            }
            catch (Exception ex)
            {
                Label1.Visible = true;
                Label1.Text = Resources.Resource.Error + ": " + ex.Message;
                GLOBAL.LogMsg(Label1.Text);
            }
        }
    }



    // --------------------------------------------------------------------
    //
    // --------------------------------------------------------------------
    protected void Button_Register_Click(object sender, EventArgs e)
    {
    }

}
