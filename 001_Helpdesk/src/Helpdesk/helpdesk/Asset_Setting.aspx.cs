/*
 * The code-behind only sets CurrentIndex on the master page through a dynamic cast; the list,
 * pager and data source get no code here.
 */
using System;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk
{
    public class Asset_Setting : System.Web.UI.Page
    {
        protected ListView ListView1;
        protected DataPager DataPager1;
        protected SqlDataSource SqlDataSource1;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 22;
        }

    }
}
