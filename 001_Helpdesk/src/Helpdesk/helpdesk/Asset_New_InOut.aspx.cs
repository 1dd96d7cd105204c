/*
 * Lists the stock movement records for one asset. Page_Load reads the asset id from the query
 * string. On first load, Bind looks up that asset's code and joins the list and detail tables on
 * procode, newest list id first, into gv_list.
 */
using Helpdesk.BLL;
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public class Asset_New_InOut : System.Web.UI.Page
    {
        protected HiddenField hf_pcname;
        protected GridView gv_list;

        protected void Page_Load(object sender, EventArgs e)
        { 
            // int.Parse throws when id is missing or not numeric, so every request needs a numeric
            // id.
            id = int.Parse(Request.QueryString["id"]);

            if (!Page.IsPostBack)
            {
                Bind(); 
            } 
        }

        public void Bind()
        {
            // Appending "" turns a null result into an empty string, so an unknown id makes the
            // query below match procode = ''.
            string procode = DBHelper.Instance.ExeScalar("select code from helpdesk_asset where id=" + id.ToString()) + "";

            // Quotes in the code are doubled so the value stays inside the SQL string literal.
            string s = "select helpdesk_asset_ck_lists.id,optype,orderno,lydisplayname,lydept,note, createdate, num from helpdesk_asset_ck_lists inner join helpdesk_asset_ck_details on helpdesk_asset_ck_lists.id=helpdesk_asset_ck_details.sid where procode = '" + procode.Replace("'", "''") + "' order by helpdesk_asset_ck_lists.id desc";

            DataSet ds = DBHelper.Instance.ExeDataSet(s);
            gv_list.DataSource = ds;
            gv_list.DataBind();
        }
        public int id = 0;
    }

}
