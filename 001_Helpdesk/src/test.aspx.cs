/*
 * Fills TextBoxUID with a fixed value on the first load only, so postbacks keep what the user
 * entered.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class AddIns_WebScan_test : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            TextBoxUID.Text = "0019D1463822";
        }
    }
}
