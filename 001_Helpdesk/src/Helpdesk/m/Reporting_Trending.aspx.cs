/*
 * Code-behind whose Page_Load is empty, so the server side adds no data or checks.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using helpdesk.BLL;

namespace helpdesk.m
{
    public partial class Reporting_Trending : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
