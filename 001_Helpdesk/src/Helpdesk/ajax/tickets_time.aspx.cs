/*
 * Sets the hour value of several tickets at once from a text box, then closes the layer dialogs in
 * the parent window.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using DNHelper;

namespace helpdesk.ajax
{
    public class tickets_time : System.Web.UI.Page
    {
        protected TextBox txt_time;
        protected Button btnsubmit;

        protected void Page_Load(object sender, EventArgs e)
        {

        }

        protected void btnsubmit_Click(object sender, EventArgs e)
        {
            // Empty input returns without changing anything.
            if(txt_time.Text=="")
            {
                return;
            }


            // Text that int.Parse rejects also returns silently, so only integer text reaches the
            // update.
            try
            {
               
                int.Parse(txt_time.Text);
            }
            catch
            {
                return;
              
            }
            // The ids value is reduced to its integer parts, so " 4,abc, 9" becomes "4,9".
            string ids = string.Join(",", (Request["ids"] ?? "").Split(',').Select(s => s.Trim()).Where(s => { int n; return int.TryParse(s, out n); }));

            DBHelper.Instance.ExeNonquery(" update helpdesk_lists set hour=" + txt_time.Text+" where id in (" + ids +")");

            Page.RegisterClientScriptBlock("x", "<script>parent.layer.closeAll();</script>");

        }
    }
}
