/*
 * Marks one assignment row as read. The row is in helpdesk_assigntome when assigntome is 1 and in
 * helpdesk_iassign otherwise. The session's "dashboardTicket" entry is also cleared.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;

namespace helpdesk.helpdesk.ajax
{
    public class ticket_read : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // Both parameters go through int.Parse, so a missing or non-numeric value throws
            // before any update runs.
            int id = int.Parse(Request["theid"]);
            int assigntome = int.Parse(Request["assigntome"]);
            string _sql = "";

            if (assigntome == 1)
            {
                _sql = " update helpdesk_assigntome set isread=1    where id=" + id.ToString();
            }
            else
            {
                _sql = " update helpdesk_iassign set isread=1    where  id=" + id.ToString();
            }

            Session["dashboardTicket"] = null;
            DBHelper.Instance.ExeNonquery(_sql);
        }
    }
}
