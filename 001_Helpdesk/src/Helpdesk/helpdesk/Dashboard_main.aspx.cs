/*
 * On first load, fetches the current user's tickets and shows only those whose status is
 * 'unsolved'.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;
using DotNet.Utilities;
using DNHelper;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
public partial class Dashboard_main : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
            DataTable dt = TicketsHelper.GetMyTicket(UserHelper.GetUserId).Tables[0];
            
            // The DataView filters in memory without changing the query; the filter is an exact
            // text match on the status column.
            DataView dv = new DataView(dt);
            dv.RowFilter = "status='unsolved'";
            lv_lists.DataSource = dv;
            lv_lists.DataBind();

        }
    }
}
}
