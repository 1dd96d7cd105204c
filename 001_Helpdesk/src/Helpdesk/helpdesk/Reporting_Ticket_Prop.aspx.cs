/*
 * Code-behind whose only work on each load is setting the master page's CurrentIndex to 31.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk
{
    public class Reporting_Ticket_Prop : System.Web.UI.Page
    {

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 31;

        }

    }
}
