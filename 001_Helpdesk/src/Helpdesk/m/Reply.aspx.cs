/*
 * Lists a ticket's replies newest first, for support users or the ticket's owner; everyone else is
 * redirected to the deny page.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using Helpdesk.BLL;

namespace helpdesk.m
{
    public partial class Reply : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // Parsing and converting back turns the id into a plain integer string before it is
            // concatenated below; a non-numeric id throws here.
            string id = int.Parse(Request.QueryString["id"]).ToString();
            if (!R.IsSupport && Convert.ToString(DBHelper.Instance.ExeScalar("select uid from helpdesk_lists where id=@id", new SqlParameter("@id", id))) != UserHelper.GetUserId.ToString())
            {
                Response.Redirect("../deny.aspx");
                return;
            }

         

            // Replies are matched by ticketid and ordered by their own id, descending.
            rpt_reply.DataSource = DBHelper.Instance.ExeDataSet(" select * from helplist_reply where ticketid=" + id + " order by id desc");
            rpt_reply.DataBind();
        



        }
    }
}
