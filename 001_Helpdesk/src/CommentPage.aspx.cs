/*
 * Shows and saves one row of the TComment table for a signed-in user. On every request, postbacks
 * included, Page_Load reads ID, TicketID and EntityType from the query string into the three
 * fields, so Button_Save_Click can use them too. On the first request with a nonzero ID it fills
 * Date and Description from the stored row. Saving inserts a new row when ID is 0 and updates the
 * existing row otherwise; any error is shown in Label1 and logged.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class CommentPage : BasePage
{
    /// <summary>
    /// A value of 0 means a new comment is being written; any other value selects an existing row.
    /// </summary>
    int nID; // Comment ID
    int nTicketID; // key ticket ID
    int nEntityType;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (User.Identity.IsAuthenticated == false)
        {
            Response.Redirect("LoginPage.aspx");
        }

        string entityId  = Request.QueryString["ID"];
        // Convert.ToInt32 turns a missing (null) parameter into 0, so a URL without ID opens the
        // page in new-comment mode.
        nID = Convert.ToInt32(entityId);

        string ticketId = Request.QueryString["TicketID"];
        nTicketID = Convert.ToInt32(ticketId);

        string entityType = Request.QueryString["EntityType"];
        nEntityType = Convert.ToInt32(entityType);

        // Loading only on the first request keeps the user's edits in Description from being
        // replaced by the stored text on postback.
        if (!IsPostBack)
        {
            if (nID != 0)
            {
                OleDbConnection oCon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    oCon.Open();
                    OleDbCommand cmd = new OleDbCommand("select * from TComment where COMMENT_ID = " + nID, oCon);
                    OleDbDataReader read = cmd.ExecuteReader();
                    if (read.Read())
                    {
                        Date.Text = Convert.ToString(read["COMMENT_DATE"]);
                        Description.Text = Convert.ToString(read["COMMENT_TEXT"]);
                    }
                    else
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }
                    read.Close();
                }
                catch (Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }
                // Closing here, after the catch, releases the connection whether the query
                // succeeded or failed.
                if (oCon.State == ConnectionState.Open)
                    oCon.Close();
            }
        }
    }

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        OleDbConnection oCon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            oCon.Open();
            OleDbCommand cmd = null;
            if (nID == 0)
            {
                cmd = new OleDbCommand("insert into TComment (COMMENT_PARENT_ID, COMMENT_ENTITYTYPE_FLAG, COMMENT_ENTITY_ID, COMMENT_DATE, COMMENT_TEXT, COMMENT_USER_ID, COMMENT_FLAGS) values(?,?,?,?,?,?,?)", oCon);
            }
            else
            {
                // Matching on the user ID as well means only the author's own row changes; with no
                // match, zero rows are updated and no message is shown.
                cmd = new OleDbCommand("update TComment set COMMENT_PARENT_ID=?, COMMENT_DATE=?, COMMENT_TEXT=?, COMMENT_USER_ID=?, COMMENT_FLAGS=? where COMMENT_ID = " + nID + " and COMMENT_USER_ID = " + GLOBAL.GetObjectInt(Session["UserID"]), oCon);
            }
            // OleDb binds ? placeholders by position, not name, so parameters must be added in the
            // SQL's column order: seven for insert and five for update.
            cmd.Parameters.Add("COMMENT_PARENT_ID", OleDbType.Integer).Value = DBNull.Value;
            if (nID == 0)
            {
                cmd.Parameters.Add("COMMENT_ENTITYTYPE_FLAG", OleDbType.Integer).Value = nEntityType;
                cmd.Parameters.Add("COMMENT_ENTITY_ID", OleDbType.Integer).Value = nTicketID;
            }
            // The saved date is the server's current time; edits to the Date box are not stored.
            cmd.Parameters.Add("COMMENT_DATE", OleDbType.Date).Value = DateTime.Now;
            cmd.Parameters.Add("COMMENT_TEXT", OleDbType.VarChar, 4000).Value = Description.Text;
            cmd.Parameters.Add("COMMENT_USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt( Session["UserID"]  );
            cmd.Parameters.Add("COMMENT_FLAGS", OleDbType.Integer).Value = 0;

            cmd.ExecuteNonQuery();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();

            GLOBAL.LogMsg(Label1.Text);
        }
        if (oCon.State == ConnectionState.Open)
            oCon.Close();
    }
}
