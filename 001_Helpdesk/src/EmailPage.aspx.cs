/*
 * Backs a help-desk page that shows a stored e-mail and lets an agent reply to it, forward it or
 * write a new one, then saves it to TEmail and sends it over SMTP. On the first request, Page_Load
 * loads the record and builds reply and forward text from templates. Client script pastes that
 * text into the editor and clicks a server button, whose handler rewrites the header fields. Each
 * request starts with new field values, so the e-mail id and flags carry across postbacks only
 * through the query string and ViewState. Send and attachment upload call Save first; it inserts a
 * new row for a reply, forward or send and otherwise updates the current one, while UpdateButtons
 * sets which buttons show from the flags and role rights.
 */
using System;
using System.Data;
using System.Configuration;
using System.Text;
using System.Net.Mail;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;

public partial class EmailPage : BasePage
{
    /// <summary>
    /// Starting value only: Page_Load always replaces it from ViewState["EmailFlags"], which
    /// defaults to "2". The flags decide both button visibility and whether Save inserts or
    /// updates.
    /// </summary>
    private int nFlags = 2;
    /// <summary>
    /// Id of the TEmail row shown or edited. It comes from ?ID=, is replaced by a row saved on an
    /// earlier postback, and on first load by ?ReplyID=. Save resets it to the new row's id after
    /// an insert.
    /// </summary>
    private int nID;
    /// <summary>
    /// Ticket of the replied e-mail, 0 without ?ReplyID=. It is written to the saved row, sent in
    /// the APHD_TICKET_ID header and used to fetch the ticket's resolution for the reply template.
    /// </summary>
    private int nTicketID;
    private int nReplyID;
    /// <summary>
    /// Parent of the replied e-mail. Save overwrites it with the e-mail being answered before
    /// inserting, and Send puts it in the APHD_PARENT_ID header.
    /// </summary>
    private int nParentID;

    protected void Page_Load(object sender, EventArgs e)
    {
        // The redirect ends the response, so an unauthenticated request doesn't reach the database
        // code below.
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        nID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);
        // a reply or forward saved by an earlier postback (a send the mail server refused) is saved again, not the e-mail of ?ID=
        if (ViewState["EmailID"] != null)
            nID = (int)ViewState["EmailID"];
        nReplyID = GLOBAL.GetObjectInt(Request.QueryString["ReplyID"]);
        // These lookups run on every request, postbacks included, because nothing keeps the ticket
        // and parent ids in ViewState.
        if (nReplyID > 0)
        {
            nTicketID = GLOBAL.SqlGetNumber("select EMAIL_TICKET_ID from TEmail where EMAIL_ID = " + nReplyID.ToString());
            nParentID = GLOBAL.SqlGetNumber("select EMAIL_PARENT_ID from TEmail where EMAIL_ID = " + nReplyID.ToString());
        }

        // Flags persist across postbacks as a string in ViewState, and a first visit gets "2".
        // Page_Load writes nFlags back at its end, and the reply, forward and Save steps write
        // their own value later in the same request.
        object oValue = ViewState["EmailFlags"];
        if (oValue == null)
            ViewState["EmailFlags"] = "2";
        nFlags = GLOBAL.GetObjectInt(ViewState["EmailFlags"]);

        // This block runs only on the first request; on postbacks the controls keep their values
        // from view state and posted form data.
        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Email;

            // Client-side reply: copies the prepared text from the hidden ReplyText box into the
            // editor, then clicks the server Reply button so Button_Reply_Click rewrites the
            // header fields. The ids hard-code the page's naming prefix, so renaming or moving
            // these controls breaks the script.
            string sReply = @"<script>
      function Reply()
      { 
        var sText=document.getElementById('ctl00_ContentPlaceHolder1_ReplyText').value;
        document.getElementById('ctl00_ContentPlaceHolder1_Subject').focus();
        this.FCKeditorAPI.__Instances['ctl00_ContentPlaceHolder1_TabContainer1_TabPanelBody_Body'].Focus();
        document.getElementById('ctl00_ContentPlaceHolder1_ReplyText').focus();
        this.FCKeditorAPI.__Instances['ctl00_ContentPlaceHolder1_TabContainer1_TabPanelBody_Body'].InsertHtml(sText);
        document.getElementById('ctl00_ContentPlaceHolder1_Button_Reply').click();
      }
      </script>";

            // Client-side forward: works like Reply() but reads ForwardText and clicks the server
            // Forward button.
            string sForward = @"<script>
      function Forward()
      { 
        var sText=document.getElementById('ctl00_ContentPlaceHolder1_ForwardText').value;
        this.FCKeditorAPI.__Instances['ctl00_ContentPlaceHolder1_TabContainer1_TabPanelBody_Body'].Focus();
        document.getElementById('ctl00_ContentPlaceHolder1_ForwardText').focus();
        this.FCKeditorAPI.__Instances['ctl00_ContentPlaceHolder1_TabContainer1_TabPanelBody_Body'].InsertHtml(sText);
        document.getElementById('ctl00_ContentPlaceHolder1_Button_Forward').click();
      }
      </script>";

            // The two keys differ so both blocks are emitted; a second registration under the same
            // type and key would be ignored.
            ClientScript.RegisterClientScriptBlock(GetType(), "InsertReply", sReply);
            ClientScript.RegisterClientScriptBlock(GetType(), "InsertForward", sForward);

            Button_Reply.Attributes.Add("onClick", "Reply()");
            Button_Forward.Attributes.Add("onClick", "Forward()");

            // A false result from confirmmsg() cancels the delete postback.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            // When opened as a reply, the replied e-mail is loaded and shown; Button_Reply_Click
            // later turns its fields into reply headers.
            if (nReplyID > 0)
                nID = nReplyID;

            if (nID != 0)
            {
                OleDbConnection oConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    oConn.Open();

                    OleDbCommand oCmd = new OleDbCommand("select * from TEmail where EMAIL_ID = " + nID.ToString(), oConn);

                    OleDbDataReader oReader = oCmd.ExecuteReader();
                    if (oReader.Read())
                    {
                        int nUserID = GLOBAL.GetObjectInt(oReader["EMAIL_USER_ID"]);
                        // ValidateSelf checks the record's user id. A refusal throws into the
                        // catch below, which shows the message in Label1 instead of the e-mail.
                        if (!GLOBAL.ValidateSelf(nUserID, (int)APConsts.ENTITYTYPE.EMAIL, 0, 0, 0))
                            throw new ArgumentException(Resources.Resource.Warning_UnauthorizedAccess);

                        // The record's own flags replace the default, so UpdateButtons and a later
                        // Save act on the stored e-mail's state.
                        nFlags = GLOBAL.GetObjectInt(oReader["EMAIL_FLAGS"]);

                        Date.Text = Convert.ToString(oReader["EMAIL_DATE"]);
                        // Flags of 0 show the configured sender as From. Any other value shows the
                        // stored sender as "name" <address>, the shape Save parses back.
                        if (nFlags != 0)
                            From.Text = "\"" + Convert.ToString(oReader["EMAIL_FROMNAME"]) + "\" <" + Convert.ToString(oReader["EMAIL_FROMEMAIL"]) + ">";
                        else
                            From.Text = "\"" + CSettings.GetString("FromName") + "\" <" + CSettings.GetString("FromAddress") + ">";
                        To.Text = Convert.ToString(oReader["EMAIL_TO"]);
                        CC.Text = Convert.ToString(oReader["EMAIL_CC"]);
                        Subject.Text = Convert.ToString(oReader["EMAIL_SUBJECT"]);

                        object oBody = oReader["EMAIL_BODY"];
                        if (!GLOBAL.IsNull2(oBody))
                        {
                            // The body bytes are first decoded with the system default code page,
                            // and a <br /> is put in front of the text.
                            Body.Value = "<br />" + Encoding.Default.GetString((byte[])oBody);

                            //test for non-default encoding
                            int strPosition = Body.Value.IndexOf("CHARSET=", StringComparison.CurrentCultureIgnoreCase);
                            if (strPosition != -1)
                            {
                                //if found, skip the text content-type=... chars
                                strPosition += 8;
                                // Takes at most 20 characters after "charset=". Math.Min keeps
                                // Substring inside the string when the match is near the end; a
                                // match at the very end gives an empty window and no re-decode.
                                string strTemp = Body.Value.Substring(strPosition, Math.Min(20, Body.Value.Length - strPosition));
                                string strCharSet = "";
                                int chrPosition = 0;

                                //check if '"' found
                                chrPosition = strTemp.IndexOf((char)34);
                                // The name ends at the first double quote, else apostrophe, else
                                // space, else '>', tried in that order. If none occurs within the
                                // window the name stays empty.
                                if (chrPosition != -1)
                                    strCharSet = strTemp.Substring(0, chrPosition);
                                else
                                {
                                    //check if '\'' found
                                    chrPosition = strTemp.IndexOf((char)39);
                                    if (chrPosition != -1)
                                        strCharSet = strTemp.Substring(0, chrPosition);
                                    else
                                    {
                                        //check if ' ' found
                                        chrPosition = strTemp.IndexOf((char)32);
                                        if (chrPosition != -1)
                                            strCharSet = strTemp.Substring(0, chrPosition);
                                        else
                                        {
                                            //try ">"
                                            chrPosition = strTemp.IndexOf((char)62);
                                            if (chrPosition != -1)
                                                strCharSet = strTemp.Substring(0, chrPosition);
                                        }
                                    }
                                }

                                //convert from native encoding
                                strCharSet = strCharSet.Split(';')[0].Trim();
                                // For charset=utf-8; format=flowed" the 20-character window holds
                                // no quote or apostrophe, so the space at index 6 cuts it to
                                // "utf-8;", and the split on ';' leaves "utf-8".
                                if (strCharSet.Length > 0)
                                {
                                    try
                                    {
                                        // The raw bytes are decoded again with the named encoding,
                                        // replacing the default-decoded text along with its <br />
                                        // prefix. An unknown name makes GetEncoding throw
                                        // ArgumentException, which is ignored, so the default
                                        // decoding stays.
                                        Encoding myNativeEncoding = System.Text.Encoding.GetEncoding(strCharSet);
                                        Body.Value = myNativeEncoding.GetString((byte[])oBody);
                                    }
                                    catch (ArgumentException)
                                    {
                                    }
                                }
                            }
                        }

                        // The attachment grid gets its data source only when the e-mail exists.
                        GridView_Attachments.DataSourceID = "ObjectDataSource1";
                    }
                    else
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }
                    oReader.Close();

                    // get current account support    
                    string sUserName = "";
                    string sUserSurname = "";
                    // The signed-in agent's name and surname fill %USER_NAME% and %USER_SURNAME%
                    // in the reply template.
                    oCmd = new OleDbCommand("select * from TUser where USER_ID = " + Session["UserID"].ToString(), oConn);
                    oReader = oCmd.ExecuteReader();
                    if (oReader.Read())
                    {
                        sUserName = Convert.ToString(oReader["USER_NAME"]);
                        sUserSurname = Convert.ToString(oReader["USER_SURNAME"]);
                    }
                    oReader.Close();

                    //choose default template according to support email
                    int nNativeID = (int)APConsts.TEMPLATE.REPLY_GENERIC_LORRAVIO;
                    // The generic reply template is used unless the original body contains one
                    // specific support address, which selects the other template.
                    if (Body.Value.IndexOf("support@vendor.example") > -1)
                        nNativeID = (int)APConsts.TEMPLATE.REPLY_PODPORA_SELRIRO;

                    // A template id that isn't positive skips the reply template entirely.
                    if (nNativeID > 0)
                    {
                        oCmd = new OleDbCommand("select * from TTemplate where TEMPLATE_NATIVEID = " + nNativeID.ToString(), oConn);
                        oReader = oCmd.ExecuteReader();
                        if (oReader.Read())
                        {
                            string strBody = "";
                            object oValue2 = oReader["TEMPLATE_BODY"];
                            if (!GLOBAL.IsNull2(oValue2))
                                strBody = Encoding.Default.GetString((byte[])oValue2);

                            strBody = strBody.Replace("%USER_NAME%", sUserName);
                            strBody = strBody.Replace("%USER_SURNAME%", sUserSurname);

                            string sTicketBody = "";
                            // If the e-mail is linked to a ticket, that ticket's resolution text
                            // replaces %BODY%. With no ticket or no resolution, the placeholder
                            // becomes empty.
                            if (nTicketID > 0)
                            {
                                OleDbCommand oCmd2 = new OleDbCommand("select RESOLUTION_BODY from TResolution where RESOLUTION_TICKET_ID = " + nTicketID.ToString(), oConn);
                                oValue2 = oCmd2.ExecuteScalar();
                                if (!GLOBAL.IsNull2(oValue2))
                                    sTicketBody = Encoding.Default.GetString((byte[])oValue2);
                            }

                            strBody = strBody.Replace("%BODY%", sTicketBody);
                            // ReplyText collects the reply template first and the header block
                            // below second; the client Reply() script inserts the whole text into
                            // the editor.
                            ReplyText.Text += strBody;
                        }
                        oReader.Close();
                    }

                    //get header and signature
                    oCmd = new OleDbCommand("select * from TTemplate where TEMPLATE_NATIVEID = 1", oConn);
                    oReader = oCmd.ExecuteReader();
                    if (oReader.Read())
                    {
                        string strBody = "";
                        object oValue2 = oReader["TEMPLATE_BODY"];
                        if (!GLOBAL.IsNull2(oValue2))
                            strBody = Encoding.Default.GetString((byte[])oValue2);

                        strBody = strBody.Replace("%EMAIL_FROMNAME%", From.Text);
                        strBody = strBody.Replace("%EMAIL_FROMEMAIL%", From.Text);
                        strBody = strBody.Replace("%EMAIL_TO%", To.Text);
                        strBody = strBody.Replace("%EMAIL_CC%", CC.Text);
                        strBody = strBody.Replace("%EMAIL_DATE%", Date.Text);
                        strBody = strBody.Replace("%EMAIL_SUBJECT%", Subject.Text);
                        ReplyText.Text += strBody;

                        ForwardText.Text = strBody;
                    }
                    oReader.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }
                // Closing after the catch covers both the success and the error path, as there is
                // no finally.
                if (oConn.State == ConnectionState.Open) oConn.Close();

                // handle displaying or not attachment
                if (GridView_Attachments.Rows.Count == 0)
                {
                    Button_Attachment_Add.Visible = false;
                    GridView_Attachments.Visible = false;
                    Label_Attachments.Visible = false;
                }
            }
            else
            {
                // For a new e-mail, From uses the quoted "name" <address> form that Save parses.
                // CC gets the sender as well, without quotes.
                From.Text = "\"" + CSettings.GetString("FromName") + "\" <" + CSettings.GetString("FromAddress") + ">";
                CC.Text = CSettings.GetString("FromName") + " <" + CSettings.GetString("FromAddress") + ">";

                OleDbConnection oConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    oConn.Open();

                    // get current account support    
                    string sUserName = "";
                    string sUserSurname = "";
                    OleDbCommand oCmd = new OleDbCommand("select * from TUser where USER_ID = " + Session["UserID"].ToString(), oConn);
                    OleDbDataReader oReader = oCmd.ExecuteReader();
                    if (oReader.Read())
                    {
                        sUserName = Convert.ToString(oReader["USER_NAME"]);
                        sUserSurname = Convert.ToString(oReader["USER_SURNAME"]);
                    }
                    oReader.Close();

                    // The template with native id 2 starts a new e-mail. Its %BODY% is cleared and
                    // the result is placed ahead of any existing body text.
                    oCmd = new OleDbCommand("select * from TTemplate where TEMPLATE_NATIVEID = 2", oConn);
                    oReader = oCmd.ExecuteReader();
                    if (oReader.Read())
                    {
                        string strBody = "";
                        object oValue2 = oReader["TEMPLATE_BODY"];
                        if (!GLOBAL.IsNull2(oValue2))
                            strBody = Encoding.Default.GetString((byte[])oValue2);

                        strBody = strBody.Replace("%USER_NAME%", sUserName);
                        strBody = strBody.Replace("%USER_SURNAME%", sUserSurname);
                        strBody = strBody.Replace("%BODY%", "");

                        Body.Value = strBody + Body.Value;
                    }
                    oReader.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);

                    if (oConn.State == ConnectionState.Open) oConn.Close();
                }
                // The open-state check skips this close when the catch already closed the
                // connection.
                if (oConn.State == ConnectionState.Open) oConn.Close();
            }

            // Opening with ?ReplyID= turns the loaded e-mail into a reply at once, as the Reply
            // button would, but without pasting ReplyText into the body.
            if (nReplyID > 0)
            {
                Button_Reply_Click("");
            }
        }

        // Runs on every request, after any first-load changes, and stores the flags so the next
        // postback starts from them. Click handlers run after Page_Load and call UpdateButtons
        // again with their new flags.
        UpdateButtons(nID, nFlags);
        ViewState["EmailFlags"] = nFlags.ToString();
    }

    /// <summary>
    /// Sets visibility from the id, the flags and the role's rights; the role checks come last, so
    /// they can hide buttons the flag rules showed. For a new e-mail (id 0, flags 2), Delete is
    /// hidden, and the masked flags come to 2 or 0 whatever the enum values. So the attachment
    /// controls show and Reply and Forward are hidden.
    /// </summary>
    protected void UpdateButtons(int nID, int nFlags)
    {
        Button_Delete.Visible = ((nID > 0 ? 1 : 0) != 0);
        Button_Send.Visible = ((nFlags != (int)APConsts.EMAILFLAGS.EMAILFLAGS_OUTBOX) ? 1 : 0) != 0;
        Button_Save.Visible = ((nFlags != (int)APConsts.EMAILFLAGS.EMAILFLAGS_OUTBOX) ? 1 : 0) != 0;
        // True when the reply, forward and send bits of nFlags together come to 0 or 2. Nothing
        // here hides the attachment controls or shows Reply and Forward, so otherwise those keep
        // the values from the markup and Page_Load.
        if (((nFlags & (int)(APConsts.EMAILFLAGS.EMAILFLAGS_REPLY | APConsts.EMAILFLAGS.EMAILFLAGS_FORWARD | APConsts.EMAILFLAGS.EMAILFLAGS_SEND)) == 2) ||
          ((nFlags & (int)(APConsts.EMAILFLAGS.EMAILFLAGS_REPLY | APConsts.EMAILFLAGS.EMAILFLAGS_FORWARD | APConsts.EMAILFLAGS.EMAILFLAGS_SEND)) == 0))
        {
            Label_Attachments.Visible = true;
            GridView_Attachments.Visible = true;
            FileUpload_Attachment.Visible = true;
            Button_Attachment_Add.Visible = true;
            Button_Reply.Visible = false;
            Button_Forward.Visible = false;
        }

        //User profile
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)APConsts.PROFILE.ADMIN_EMAIL, (int)APConsts.ENTITYTYPE.EMAIL,
          0, (int)APConsts.RIGHTS.DELETE))
            Button_Delete.Visible = false;
        // Without update rights the user cannot reply, forward or send, whatever the flags allow.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)APConsts.PROFILE.ADMIN_EMAIL, (int)APConsts.ENTITYTYPE.EMAIL,
          0, (int)APConsts.RIGHTS.UPDATE))
        {
            Button_Reply.Visible = false;
            Button_Forward.Visible = false;
            Button_Send.Visible = false;
        }
        // The create-ticket, create-job and insert-FAQ buttons depend only on the role's update
        // rights for each entity type.
        Button_CreateTicket.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)APConsts.PROFILE.ADMIN_EMAIL, (int)APConsts.ENTITYTYPE.TICKET, 0, (int)APConsts.RIGHTS.UPDATE);
        Button_CreateJob.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)APConsts.PROFILE.ADMIN_EMAIL, (int)APConsts.ENTITYTYPE.JOB, 0, (int)APConsts.RIGHTS.UPDATE);
        Button_InsertFaq.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)APConsts.PROFILE.ADMIN_EMAIL, (int)APConsts.ENTITYTYPE.FAQ, 0, (int)APConsts.RIGHTS.UPDATE);
    }

    /// <summary>
    /// The button handler and the automatic reply on first load share the string overload; its
    /// argument is not read.
    /// </summary>
    protected void Button_Reply_Click(object sender, EventArgs e)
    {
        Button_Reply_Click("");
    }

    /// <summary>
    /// Sets the send flag, which Save tests when choosing insert over update. It then moves the
    /// original sender into To, sets the configured sender as From without quotes and puts the
    /// sender address in CC. With no quotes in From, Save stores the address as the sender name
    /// too. Each call adds another "RE: " prefix.
    /// </summary>
    protected void Button_Reply_Click(string sFaqNumber)
    {
        nFlags = (int)APConsts.EMAILFLAGS.EMAILFLAGS_SEND;

        ViewState["EmailFlags"] = nFlags.ToString();

        UpdateButtons(nID, nFlags);
        To.Text = From.Text;
        From.Text = CSettings.GetString("FromName") + " <" + CSettings.GetString("FromAddress") + ">";
        CC.Text = CSettings.GetString("FromAddress");
        Subject.Text = "RE: " + Subject.Text;
    }

    /// <summary>
    /// Makes the same flag change as a reply. To is cleared for the agent to fill and the subject
    /// gets "FW: ", while From and CC keep their current values.
    /// </summary>
    protected void Button_Forward_Click(object sender, EventArgs e)
    {
        nFlags = (int)APConsts.EMAILFLAGS.EMAILFLAGS_SEND;

        ViewState["EmailFlags"] = nFlags.ToString();

        UpdateButtons(nID, nFlags);
        To.Text = "";
        Subject.Text = "FW: " + Subject.Text;
    }

    /// <summary>
    /// Saves first, so a reply or forward becomes its own TEmail row and nID points at it, then
    /// builds and sends the message. On success it ORs bit 2 into the row's flags and returns to
    /// the list. On failure the error stays on the page, and ViewState holds the saved id with
    /// flags "0", so the next try updates that row rather than inserting a copy.
    /// </summary>
    protected void Button_Send_Click(object sender, EventArgs e)
    {
        bool bSuccess = false;
        SmtpClient mySmtpClient = new SmtpClient();
        MailMessage message = new MailMessage();
        Save(false);

        OleDbConnection oConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            // nID is 0 here only when the save produced no row id; nothing is sent then.
            if (nID == 0)
            {
                Label1.Text = "ERROR: Email nID = 0";
                GLOBAL.LogMsg(Label1.Text);
                return;
            }

            string sMyEmail = CSettings.GetString("FromAddress");
            string sMyName = CSettings.GetString("FromName");
            mySmtpClient.Host = CSettings.GetString("SmtpServer");
            mySmtpClient.Port = CSettings.GetNumber("SmtpPort");
            message.From = new MailAddress(sMyEmail, sMyName);
            // The tracking headers carry the ids as 8-digit zero-padded numbers; for example, nID
            // 42 becomes 00000042.
            message.Headers.Add("APHD_PARENT_ID", String.Format("{0:00000000}", nParentID));
            message.Headers.Add("APHD_EMAIL_ID", String.Format("{0:00000000}", nID));
            message.Headers.Add("APHD_TICKET_ID", String.Format("{0:00000000}", nTicketID));
            message.Subject = Subject.Text;

            // To and CC are split with GetSearchWords, and tokens that fail EmailMatch are dropped
            // without a message, so such a field may add no recipients.
            string[] aMailAddress = GLOBAL.GetSearchWords(To.Text);
            foreach (string sMailAddress in aMailAddress)
                if (GLOBAL.EmailMatch(sMailAddress))
                    message.To.Add(sMailAddress);
            aMailAddress = GLOBAL.GetSearchWords(CC.Text);
            foreach (string sMailAddress in aMailAddress)
                if (GLOBAL.EmailMatch(sMailAddress))
                    message.CC.Add(sMailAddress);

            message.IsBodyHtml = true;
            message.Body = Body.Value;

            oConn.Open();
            byte[] aData = null;
            string fName = null;
            // Loads the attachments stored with entity flag 32 and this e-mail's id; the same flag
            // is passed when the attachment button adds a file.
            string sql = "select * from TAttachment where ATTACHMENT_ENTITYTYPE_FLAG = 32" +
              " and ATTACHMENT_ENTITY_ID = " + nID.ToString();

            OleDbCommand cmd = new OleDbCommand(sql, oConn);
            OleDbDataReader oReader = cmd.ExecuteReader();
            while (oReader.Read())
            {
                fName = Convert.ToString(oReader["ATTACHMENT_FILENAME"]);
                string attchType = Convert.ToString(oReader["ATTACHMENT_CONTENTTYPE"]);
                aData = (byte[])oReader["ATTACHMENT_DATA"];

                // Each attachment is sent from an in-memory copy of its stored bytes, under its
                // stored file name.
                System.IO.MemoryStream data = new System.IO.MemoryStream(aData);
                message.Attachments.Add(new Attachment(data, fName));
            }
            oReader.Close();

            string sMessage = "SendEmail2: " + sMyName + " " + sMyEmail + "->" + To.Text;
            GLOBAL.LOGMSG(sMessage);

            // The database flag changes only after Send returns, so a failed send leaves the row's
            // flags as Save wrote them.
            mySmtpClient.Send(message);

            //update status
            string sSql;
            sSql = "update TEmail set EMAIL_FLAGS = EMAIL_FLAGS | 2 where EMAIL_ID = " + nID.ToString();
            // For Oracle the same OR is written as a bitops2.bitor call; otherwise the | operator
            // is used.
            if (GLOBAL.m_bOracle)
                sSql = sSql.Replace("EMAIL_FLAGS | 2", "bitops2.bitor(EMAIL_FLAGS, 2)");
            GLOBAL.SqlExecute(sSql);

            bSuccess = true;
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message;
            GLOBAL.LogMsg(Label1.Text);
        }
        if (oConn.State == ConnectionState.Open) oConn.Close();

        // The redirect runs after the catch and after the connection is closed, and only when
        // every step succeeded.
        if (bSuccess)
            Response.Redirect("EmailList.aspx");
    }

    /// <summary>
    /// Writes the form to TEmail. With any reply, forward or send bit set, it inserts a new row
    /// whose parent is the e-mail being answered, then records the new id and sets the ViewState
    /// flags to "0" so later saves update that row. Otherwise it updates row nID. bRedirect reloads
    /// the page on the saved id.
    /// </summary>
    protected void Save(bool bRedirect)
    {
        OleDbConnection oConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        // The connection opens outside the try, so a failure to open leaves the method as an
        // exception rather than a message in Label1.
        oConn.Open();
        try
        {
            OleDbCommand oCmd = null;
            bool bInsert = false;
            if ((nFlags & (int)(APConsts.EMAILFLAGS.EMAILFLAGS_REPLY | APConsts.EMAILFLAGS.EMAILFLAGS_FORWARD | APConsts.EMAILFLAGS.EMAILFLAGS_SEND)) != 0)
            {
                bInsert = true;
                // A current nID wins over nReplyID as parent. For example, a postback on
                // ?ReplyID=5 with no ?ID= has nID 0, giving parent 5; with ?ID= set, that e-mail
                // becomes the parent.
                if (nReplyID > 0)
                    nParentID = nReplyID;
                if (nID > 0)
                    nParentID = nID;
                // nID is cleared so the insert never targets the answered e-mail; the new id is
                // read back after the insert.
                nID = 0;
                oCmd = new OleDbCommand("insert into TEmail (EMAIL_PARENT_ID, EMAIL_DATE, EMAIL_SUBJECT, EMAIL_FROMNAME, EMAIL_FROMEMAIL, EMAIL_TO, EMAIL_CC, " +
                  "EMAIL_BODY, EMAIL_CRC, EMAIL_CUSTOMER_ID, EMAIL_USER_ID, " +
                  "EMAIL_ADMIN_ID, EMAIL_TICKET_ID, EMAIL_ORGUNIT_ID, EMAIL_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", oConn);
                // The parent goes first because OleDb binds ? placeholders by position, not by
                // name. A missing parent is stored as NULL.
                if (nParentID > 0)
                    oCmd.Parameters.Add("EMAIL_PARENT_ID", OleDbType.Integer).Value = nParentID;
                else
                    oCmd.Parameters.Add("EMAIL_PARENT_ID", OleDbType.Integer).Value = DBNull.Value;
            }
            else
            {
                // The update binds the same parameter list as the insert minus the parent, in
                // column order, and names the row by nID in the SQL text.
                oCmd = new OleDbCommand("update TEmail set EMAIL_DATE=?, EMAIL_SUBJECT=?, EMAIL_FROMNAME=?, EMAIL_FROMEMAIL=?, EMAIL_TO=?, EMAIL_CC=?, " +
                  "EMAIL_BODY=?, EMAIL_CRC=?, EMAIL_CUSTOMER_ID=?, EMAIL_USER_ID=?, " +
                  "EMAIL_ADMIN_ID=?, EMAIL_TICKET_ID=?, EMAIL_ORGUNIT_ID=?, EMAIL_FLAGS=? where EMAIL_ID = " + nID.ToString(), oConn);
            }
            // Every save stamps the current server time as the e-mail date.
            oCmd.Parameters.Add("EMAIL_DATE", OleDbType.Date).Value = DateTime.Now;
            oCmd.Parameters.Add("EMAIL_SUBJECT", OleDbType.VarChar, 256).Value = Subject.Text;
            string strFromName = "";
            string strFromMail = "";
            // Parses From in the "name" <address> shape: the name lies between the first two
            // double quotes, the address between the first '<' and the next '>'. "Desk" <address>
            // gives name Desk.
            int nStart = From.Text.IndexOf((char)34, 0); //34 = "
            int nEnd = 0;
            if (nStart != -1)
            {
                nStart = nStart + 1;
                nEnd = From.Text.IndexOf((char)34, nStart); //34 = "
                if (nEnd != -1)
                    strFromName = From.Text.Substring(nStart, nEnd - nStart);
            }
            nStart = From.Text.IndexOf((char)60, 0); //60 = <
            nEnd = (nStart != -1) ? From.Text.IndexOf((char)62, nStart) : -1; //62 = >
            if ((nStart != -1) && (nEnd != -1))
            {
                nStart = nStart + 1;
                strFromMail = From.Text.Substring(nStart, nEnd - nStart);
            }
            // A From with no quoted name, such as the Name <address> form the reply handler
            // writes, stores the address as the name as well.
            if (strFromName == "")
                strFromName = strFromMail;
            oCmd.Parameters.Add("EMAIL_FROMNAME", OleDbType.VarChar, 256).Value = strFromName;
            oCmd.Parameters.Add("EMAIL_FROMEMAIL", OleDbType.VarChar, 256).Value = strFromMail;
            oCmd.Parameters.Add("EMAIL_TO", OleDbType.VarChar, 256).Value = To.Text;
            oCmd.Parameters.Add("EMAIL_CC", OleDbType.VarChar, 256).Value = CC.Text;
            // The body is stored as bytes in the system default code page, the same encoding
            // Page_Load decodes with first. The parameter size is that byte count.
            OleDbParameter oParam = new OleDbParameter("@EMAIL_BODY", OleDbType.VarBinary, Encoding.Default.GetByteCount(Body.Value));
            oParam.Value = Encoding.Default.GetBytes(Body.Value);
            oCmd.Parameters.Add(oParam);
            // EMAIL_CRC is written as the literal text CRC, and the customer and user ids as 0;
            // the signed-in agent goes into EMAIL_ADMIN_ID.
            oCmd.Parameters.Add("EMAIL_CRC", OleDbType.VarChar, 256).Value = "CRC";
            oCmd.Parameters.Add("EMAIL_CUSTOMER_ID", OleDbType.Integer).Value = 0;
            oCmd.Parameters.Add("EMAIL_USER_ID", OleDbType.Integer).Value = 0;
            oCmd.Parameters.Add("EMAIL_ADMIN_ID", OleDbType.Integer).Value = (GLOBAL.GetObjectInt(Session["UserID"]));
            oCmd.Parameters.Add("EMAIL_TICKET_ID", OleDbType.Integer).Value = nTicketID;
            oCmd.Parameters.Add("EMAIL_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
            // Every save writes the unread value as the stored flags, whatever nFlags held.
            oCmd.Parameters.Add("EMAIL_FLAGS", OleDbType.Integer).Value = (int)APConsts.EMAILFLAGS.EMAILFLAGS_UNREAD;
            oCmd.ExecuteNonQuery();

            if (bInsert)
            {
                // The new id is read on the same connection right after the insert. Flags "0" make
                // the next save through this page take the update path.
                nID = GLOBAL.GetLastInsertedItemID(oConn, "TEmail");
                ViewState["EmailFlags"] = "0";
                ViewState["EmailID"] = nID;
            }
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message;
            GLOBAL.LogMsg(Label1.Text);
        }
        if (oConn.State == ConnectionState.Open) oConn.Close();

        // The redirect comes after the close and needs a row id, so a failed insert stays on the
        // page with its error.
        if ((nID > 0) && bRedirect)
            Response.Redirect("EmailPage.aspx?ID=" + nID.ToString());
    }

    /// <summary>
    /// Saving first files the attachment under the id the form is now saved as, which differs from
    /// ?ID= after an insert; the redirect then reloads the page on that id.
    /// </summary>
    protected void Button_Attachment_Add_Click(object sender, EventArgs e)
    {
        Save(false);

        GLOBAL.AddAttachment(FileUpload_Attachment, Label1, 32, nID, "", "", 0);
        Response.Redirect("EmailPage.aspx?ID=" + nID.ToString());
    }

    protected void Button_CreateTicket_Click(object sender, EventArgs e)
    {
        // Passes the current e-mail id, from ?ID= or from the row saved earlier on this page.
        Response.Redirect("TicketPage.aspx?CreateFromEmailID=" + nID.ToString());
    }

    protected void Button_CreateJob_Click(object sender, EventArgs e)
    {
        Response.Redirect("JobPage.aspx?CreateFromEmailID=" + nID.ToString());
    }

    protected void Button_InsertFaq_Click(object sender, EventArgs e)
    {
    }

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        Save(true);
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Deletes by the current id and returns to the list. The button shows only for an existing
        // e-mail with delete rights, and the client confirmation runs first.
        GLOBAL.DeleteEmail(nID);
        Response.Redirect("EmailList.aspx");
    }
}
