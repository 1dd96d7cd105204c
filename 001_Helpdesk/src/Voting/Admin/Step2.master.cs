/*
 * Code-behind for a master page whose Page_Load is empty, so it adds no server-side logic of its
 * own.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using Dorado.DBUtility;

namespace Voting.Admin
{
    public partial class Step : System.Web.UI.MasterPage
    {
        protected void Page_Load(object sender, EventArgs e)
        {
        }



    }
}
