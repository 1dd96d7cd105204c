/*
 * On first load, reads the ticket ID from the query string and adds the four select parameters
 * ObjectDataSource2 queries with. A missing ID converts to 0; a non-numeric one makes
 * Convert.ToInt32 throw.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class Emails2 : System.Web.UI.UserControl
{
  protected void Page_Load(object sender, EventArgs e)
  {
    if (!IsPostBack)
    {
      string sID = Request.QueryString["ID"];
      int nTicketID = Convert.ToInt32(sID);

      // The customer ID, type "2" and archive 0 are fixed; only the ticket ID varies with the
      // request.
      ObjectDataSource2.SelectParameters.Add(new Parameter("nTicketID", TypeCode.Int32, nTicketID.ToString()));
      ObjectDataSource2.SelectParameters.Add(new Parameter("nCustomerID", TypeCode.Int32, "0"));
      ObjectDataSource2.SelectParameters.Add(new Parameter("sType", TypeCode.String, "2"));
      ObjectDataSource2.SelectParameters.Add(new Parameter("nArchive", TypeCode.Int32, "0"));

    }
  }

}
