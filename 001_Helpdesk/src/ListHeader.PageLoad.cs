using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using System.DirectoryServices;

public partial class ListHeader : System.Web.UI.UserControl
{
  /// <summary>
  /// Empty handler; the header labels get their text from outside this control.
  /// </summary>
  protected void Page_Load(object sender, EventArgs e)
  {

  }
}
