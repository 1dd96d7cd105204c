/*
 * Shows and saves the note of a helpdesk_pc record. Page_Load takes the record id and a column
 * name "t" from the query string, and on first load fills the text box from that column. The save
 * button always writes to the note column, whatever "t" names. id and t are stored in fields on
 * every request, so a postback relies on the same query string.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;

namespace helpdesk.helpdesk.ajax
{
    public class pc_note : System.Web.UI.Page
    {
        protected System.Web.UI.HtmlControls.HtmlHead Head1;
        protected System.Web.UI.HtmlControls.HtmlForm form1;
        protected Label lbl_name;
        protected TextBox txt_note;
        protected Button btn_save;

        protected void Page_Load(object sender, EventArgs e)
        {
            id = Request.QueryString["id"];
            t = Request.QueryString["t"];
            // Values longer than 21 characters are cut to their first 20; a value of exactly 21 is
            // kept. A missing "t" throws here.
            if(t.Length>21)
            {
                t = t.Substring(0,20);
            }
            if(!Page.IsPostBack)
            {
                long pcId;
                // The column name must be letters, digits or underscores, and id must parse as a
                // long; otherwise the box stays empty.
                if (!Regex.IsMatch(t, "^[A-Za-z0-9_]+$") || !long.TryParse(id, out pcId))
                {
                    return;
                }
                DataSet ds = DBHelper.Instance.ExeDataSet(" select " + t + " from helpdesk_pc where id=" + id);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    DataRow dr = ds.Tables[0].Rows[0];
                    // Stored line breaks are "<br>" tags, which are turned back into newlines for
                    // editing.
                    txt_note.Text = dr[0].ToString().Replace("<br>","\n");
                }
            }
        }

        protected void btn_save_Click(object sender, EventArgs e)
        {
            // The note is saved as typed, with newlines left as they are, and id is bound exactly
            // as it came from the query string.
            SqlParameter[] parms = { 
                                       new SqlParameter("@id", id), 
                                       new SqlParameter("@note", txt_note.Text)
                                   };
            const string sql = @"
 
update helpdesk_pc set  note=@note where id=@id

";
            DBHelper.Instance.ExeNonquery(sql, parms);

            Helper.Result(this, "操作成功");
        }

        private string id = "";
        private string t = "";
    }
}
