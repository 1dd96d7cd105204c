/*
 * Shows the asset log rows for one or more pc ids in gv_logs, newest first. It binds only on the
 * first load, not on postbacks.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using DNHelper;


namespace helpdesk.ajax
{
    public class pc_logs : System.Web.UI.Page
    {
        protected HtmlHead Head1;
        protected HtmlForm form1;
        protected GridView gv_logs;

        string t = "";
        protected void Page_Load(object sender, EventArgs e)
        {
            t = Request.QueryString["t"];
            if (!this.Page.IsPostBack)
            {
                // Keeps only the comma-separated parts that parse as integers: "3, x,7" splits
                // into "3"," x","7", is trimmed, and is filtered to "3,7".
                string ids = string.Join(",", (Request.QueryString["id"] ?? "").Split(',').Select(s => s.Trim()).Where(s => { int n; return int.TryParse(s, out n); }));

                string sql = " SELECT  *   FROM [helpdesk_asset_logs] where pcid in (" + ids + ") order  by id desc ";

                gv_logs.DataSource = DBHelper.Instance.ExeDataSet(sql); gv_logs.DataBind();
            }
        }
    }
}
