/*
 * Declares a DataList and a SqlDataSource for the page. The load handler is empty, so no data
 * binding is done in this code.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Helpdesk.Helpdesk
{
    public class news_list : System.Web.UI.Page
    {
        protected DataList ds_searchresult;
        protected SqlDataSource SqlDataSource1;

        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
