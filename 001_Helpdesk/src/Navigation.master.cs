/*
 * A master page code-behind whose Page_Load is empty, so it adds no server-side behaviour.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

public partial class Navigation : System.Web.UI.MasterPage
{
    protected void Page_Load(object sender, EventArgs e)
    {
       

    }
}
