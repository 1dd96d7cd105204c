/*
 * Deletes the helpdesk_loginscan_hardware rows whose ids arrive in the ids parameter, after
 * formatting them with Helper.FormatIds. The statement runs only when R.IsViewAsset is true.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;

namespace helpdesk.helpdesk.ajax_pc
{
    public class del_pc_scan : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string ids = Server.UrlDecode(Request["ids"]);
            ids = Helper.FormatIds(ids);
            string _sql = " delete from helpdesk_loginscan_hardware where id in (" + ids + ")";


            if (R.IsViewAsset)
                DBHelper.Instance.ExeNonquery(_sql);


        }

    }
}
