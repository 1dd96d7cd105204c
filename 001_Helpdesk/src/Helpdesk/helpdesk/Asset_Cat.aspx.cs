/*
 * Marks this page's entry in the master page's navigation by setting the master's CurrentIndex to
 * 88 through a dynamic call, with no null check.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public partial class Asset_Cat : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            dynamic v = this.Master;
            v.CurrentIndex = 88;


        }

    


    }
}
