/*
 * Lists the assets whose enduser equals the current login name, with their count. The code and
 * name columns are aliased as itasset and pcname for the repeater.
 */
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
using System.Drawing.Imaging;

namespace helpdesk.m
{
    public partial class MyAsset : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string loginname = UserHelper.GetLoginName;
            // A null login name becomes an empty string before quotes are doubled.
            string sql = " select id,code itasset, name pcname from helpdesk_asset where enduser='" + (loginname ?? "").Replace("'", "''") + "' ";
            DataSet ds = Helpdesk.BLL.DBHelper.Instance.ExeDataSet(sql);
            // The count label shows the number of returned rows.
            lbl_count.Text = ds.Tables[0].Rows.Count.ToString();
            rpt_asset.DataSource = ds;
            rpt_asset.DataBind();
        }
    }
}
