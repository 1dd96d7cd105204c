/*
 * Reads a file from disk and inserts it as one row of TAttachment, with the file's name, size and
 * content type taken from the path. It then returns the new row's id, which GetLastInsertedItemID
 * reads on the same connection before that connection closes. Any failure goes to the optional
 * label and to the log, and the method returns 0.
 */
using System;
using System.Data.OleDb;
using System.IO;
using System.Web.UI.WebControls;
using Resources;

public partial class GLOBAL
{
    /// <summary>
    /// Stores a file from disk as an attachment of an entity (TAttachment), as AddAttachment does
    /// for an uploaded file.
    /// </summary>
    /// <returns>0 on error, else ATTACHMENT_ID</returns>
    public static int AddAttachment(string sPath, Label Label1,
        int nEntityType,
        int nEntityID,
        string sDescription,
        string sContentID,
        int nFlags)
    {
        // Stays 0 when any step before the id lookup throws, so 0 is the error result.
        int nID = 0;
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            // The file is read before the connection opens, so a missing or unreadable path fails
            // before any database work, and the closing check below then finds the connection
            // still closed.
            Byte[] fileBytes = File.ReadAllBytes(sPath);
            Conn.Open();

            // OleDb binds the ? markers by position, not by parameter name, so the Parameters.Add
            // calls below must keep this column order exactly.
            OleDbCommand Command1 = new OleDbCommand("insert into TAttachment (" +
                "ATTACHMENT_ENTITYTYPE_FLAG, " +
                "ATTACHMENT_ENTITY_ID, " +
                "ATTACHMENT_DESCRIPTION, " +
                "ATTACHMENT_CONTENTTYPE, " +
                "ATTACHMENT_FILENAME, " +
                "ATTACHMENT_CONTENTID, " +
                "ATTACHMENT_FILESIZE, " +
                "ATTACHMENT_DATA, " +
                "ATTACHMENT_FLAGS) values (?,?,?,?,?,?,?,?,?)", Conn);

            Command1.Parameters.Add("ATTACHMENT_ENTITYTYPE_FLAG", OleDbType.Integer).Value = nEntityType;
            Command1.Parameters.Add("ATTACHMENT_ENTITY_ID", OleDbType.Integer).Value = nEntityID;
            Command1.Parameters.Add("ATTACHMENT_DESCRIPTION", OleDbType.VarChar, 256).Value = sDescription;
            // The content type comes from the file's extension; for example, a path ending in .pdf
            // gives application/pdf. Only the file name, without its directory, is stored.
            Command1.Parameters.Add("ATTACHMENT_CONTENTTYPE", OleDbType.VarChar, 50).Value = System.Web.MimeMapping.GetMimeMapping(sPath);
            Command1.Parameters.Add("ATTACHMENT_FILENAME", OleDbType.VarChar, 256).Value = Path.GetFileName(sPath);
            Command1.Parameters.Add("ATTACHMENT_CONTENTID", OleDbType.VarChar, 50).Value = sContentID;
            Command1.Parameters.Add("ATTACHMENT_FILESIZE", OleDbType.Integer).Value = fileBytes.Length;
            OleDbParameter param = new OleDbParameter("@ATTACHMENT_DATA", OleDbType.VarBinary, fileBytes.Length);
            param.Value = fileBytes;
            Command1.Parameters.Add(param);
            Command1.Parameters.Add("ATTACHMENT_FLAGS", OleDbType.Integer).Value = nFlags;
            Command1.ExecuteNonQuery();

            nID = GetLastInsertedItemID(Conn, "TAttachment");
        }
        catch (Exception ex)
        {
            // Label1 may be null for callers with no page to show the error on; the error is
            // logged either way.
            if (Label1 != null)
            {
                Label1.Visible = true;
                Label1.Text = Resource.Error + ": " + ex.Message;
            }
            LogMsg(Resource.Error + ": " + ex.Message);
        }

        if (Conn.State == System.Data.ConnectionState.Open)
        {
            Conn.Close();
        }
        return nID;
    }
}
