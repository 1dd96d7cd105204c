/*
 * Streams an attachment's stored bytes to the browser. The file name, content type and data are
 * read from TAttachment by the integer ?ID=. A 404 with a message is returned when nothing can be
 * sent. ?Type=Image shows the file in the page instead of offering it as a download.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using System.Web;
using System.Web.UI;

// Sends the file of an attachment (TAttachment, ?ID=ATTACHMENT_ID) as the pages link it: the
// downloads list, the e-mail page's attachments, and the user's photo (?Type=Image shows it in
// the page instead of saving it).
public partial class DownloadFile : BasePage
{
    protected void Page_Load(object sender, EventArgs e)
    {
        // Unauthenticated users go to the login page before any data is read.
        if (!User.Identity.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        int nID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);
        string sFileName = "";
        string sContentType = "";
        byte[] aData = null;

        // A failed read is only logged; the null data then leads to the 404 answer below.
        OleDbConnection oConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            oConn.Open();
            OleDbCommand cmd = new OleDbCommand("select ATTACHMENT_FILENAME, ATTACHMENT_CONTENTTYPE, ATTACHMENT_DATA from TAttachment where ATTACHMENT_ID = ?", oConn);
            cmd.Parameters.Add("ATTACHMENT_ID", OleDbType.Integer).Value = nID;
            OleDbDataReader oReader = cmd.ExecuteReader();
            if (oReader.Read())
            {
                sFileName = Convert.ToString(oReader["ATTACHMENT_FILENAME"]);
                sContentType = Convert.ToString(oReader["ATTACHMENT_CONTENTTYPE"]);
                if (!GLOBAL.IsNull2(oReader["ATTACHMENT_DATA"]))
                    aData = (byte[])oReader["ATTACHMENT_DATA"];
            }
            oReader.Close();
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + ex.Message);
        }
        if (oConn.State == ConnectionState.Open)
        {
            oConn.Close();
        }

        // Clearing drops any page output buffered so far, so only the message or the file bytes
        // are sent.
        Response.Clear();
        if (aData == null)
        {
            // No row, a null data column or a read error all end here, with a 404 and the
            // localized "record not found" text.
            Response.StatusCode = 404;
            Response.Write(Resources.Resource.Warning_RecordNotFound);
            Response.End();
            return;
        }

        // Only the exact value "Image" makes the file inline; any other value or no value sends it
        // as an attachment.
        bool bInline = Convert.ToString(Request.QueryString["Type"]) == "Image";
        Response.ContentType = sContentType.Length > 0 ? sContentType : "application/octet-stream";
        // Double quotes are removed from the name so it cannot end the quoted header value early.
        Response.AddHeader("Content-Disposition", (bInline ? "inline" : "attachment") + "; filename=\"" + sFileName.Replace("\"", "") + "\"");
        Response.BinaryWrite(aData);
        Response.End();
    }
}
