/*
 * Appends the customer ID from the query string to the four navigation links built in the designer
 * part, so each link opens its page for that customer.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class CustomerHeader : System.Web.UI.UserControl
{
    protected void Page_Load(object sender, System.EventArgs e)
    {
        string sID = Request.QueryString["ID"];

        // Convert.ToInt32(null) returns 0, so with no ID the links stay as they are; text that is
        // not a number throws FormatException.
        int n = Convert.ToInt32(sID);
        if (n != 0 && !IsPostBack)
        {
            // Done only on the first request, so the parameter is added once.
            CustomerPageLink.HRef = CustomerPageLink.HRef + "?ID=" + sID;
            CustomersTicketsLink.HRef = CustomersTicketsLink.HRef + "?CustomerID=" + sID;
            CustomersEmailsLink.HRef = CustomersEmailsLink.HRef + "?CustomerID=" + sID;
            LicensesLink.HRef = LicensesLink.HRef + "?CustomerID=" + sID;
        }
    }
}
