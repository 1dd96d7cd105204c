/*
 * Marks the ticket named by the id query string as solved and closed in one update, recording the
 * signed-in user as both handler and closer. Users outside the Supporter role are redirected to
 * the deny page before any update.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using helpdesk.BLL;
using System.Data.SqlClient;

namespace helpdesk.m
{
    public partial class SolveAndClose : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!UserHelper.IsInAnyRoles(HelpdeskConst.Supporter))
            {
                Response.Redirect("../deny.aspx");
                return;
            }
            string id = Request.QueryString["id"];
            string sql = "  update helpdesk_lists set  handleid=@replyuserid, handleby=@replyuser,   ";
                   sql += "  isclose=1 , closedate=getdate(), closeby=@replyuser, ";
                   sql += "  status='solved',  ";
                   // Close and handle times come from the database server's getdate(), not the web
                   // server's clock.
                   sql += " handledate=getdate() ";
                   sql += " where id=@ticketid";

            SqlParameter[] param = new SqlParameter[4];
            // id is passed as a parameter as read from the query string; a missing id leaves
            // nothing matching the where clause.
            param[0] = new SqlParameter("@ticketid", id);
            param[1] = new SqlParameter("@replydate", DateTime.Now);
            param[2] = new SqlParameter("@replyuser", UserHelper.GetUserName);
            param[3] = new SqlParameter("@replyuserid", UserHelper.GetUserId);
            DBHelper.Instance.ExeNonquery(sql, param);
        }
    }
}
