/*
 * Page_Load is empty, so this page does no server-side work.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using Helpdesk.BLL;

namespace helpdesk.m
{
    public partial class kb_list : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {


        }


    }
}
