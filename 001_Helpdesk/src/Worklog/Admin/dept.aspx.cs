/*
 * Code-behind for the department admin page; Page_Load is empty, adding no server behaviour.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;

namespace Worklog.Admin
{
    public partial class dept : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
