/*
 * Page code-behind whose only work, on every load, is setting the master page's CurrentIndex to 10
 * through a late-bound dynamic call.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.HSSF.Util;
using NPOI.SS.Util;

namespace helpdesk.helpdesk
{
    public class Report_Export : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 10;
           
        }

    }
}
