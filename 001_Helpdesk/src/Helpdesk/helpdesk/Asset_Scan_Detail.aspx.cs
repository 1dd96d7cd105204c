/*
 * On each load, passes panel pnl1, the id parsed from the query string, the
 * helpdesk_loginscan_hardware table name and the key column id to ORMHelper.Restore. A missing or
 * non-numeric id makes int.Parse throw.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using System.Data;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public partial class Asset_Scan_Detail : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.Panel pnl1;

        protected void Page_Load(object sender, EventArgs e)
        {
            DataRow dr = ORMHelper.Restore(this.pnl1, int.Parse(Request.QueryString["id"]), "helpdesk_loginscan_hardware", "id");

        }
    }
}
