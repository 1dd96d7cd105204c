/*
 * Mobile home page that, on first load, shows the dashboard placeholder only to support users.
 */
using System;
using System.Web;
using Helpdesk.BLL;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

namespace helpdesk.m
{
    public partial class _default : System.Web.UI.Page
    {
        public int activeid = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                int userId = UserHelper.GetUserId;
                if (R.IsSupport)
                {
                    // Without the support role the placeholder keeps its markup-set visibility.
                    ph_dashboard.Visible = true;


                }

            }
        }
    }
}
