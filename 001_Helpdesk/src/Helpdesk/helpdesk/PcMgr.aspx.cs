/*
 * Code-behind for the PC management page; Page_Load is empty, adding no server behaviour.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;

namespace Helpdesk.Helpdesk
{
    public partial class PcMgr : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
