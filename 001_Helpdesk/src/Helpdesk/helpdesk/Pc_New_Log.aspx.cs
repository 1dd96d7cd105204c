/*
 * Declares a page whose Page_Load handler is empty, so no server code runs when it loads.
 */
using Helpdesk.BLL;
using System;
using System.Data.SqlClient;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk
{
    public class Pc_New_Log : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
        }
    }
}
