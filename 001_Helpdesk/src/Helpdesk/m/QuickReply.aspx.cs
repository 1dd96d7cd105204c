/*
 * Adds a reply to a ticket and, optionally, closes it as solved. Page_Load fills the id, user and
 * support fields that the handlers and Reply read, and redirects anyone who is neither support nor
 * the ticket's owner. Each button runs Reply, then SendMail, then writes a script that closes the
 * parent's layer dialogs. In SendMail both the mail and the Wx notice go out only when the replier
 * is support.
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
    public partial class QuickReply : System.Web.UI.Page
    {
        public int id = 0;
        public int uid = 0;
        public string username = "";

        /// <summary>
        /// Set from R.IsSupport on each load. It decides the reply's userrole value and whether any
        /// notice is sent.
        /// </summary>
        private bool issupport=false;
        protected void Page_Load(object sender, EventArgs e)
        {
            id = int.Parse(Request.QueryString["id"]);
            uid = UserHelper.GetUserId;
            username = UserHelper.GetUserName;
            issupport = R.IsSupport;
            // Convert.ToString turns a missing ticket's null into an empty string, which never
            // equals a numeric user id, so non-support users are denied for unknown ids.
            if (!issupport && Convert.ToString(DBHelper.Instance.ExeScalar("select uid from helpdesk_lists where id=@id", new SqlParameter("@id", id))) != uid.ToString())
            {
                Response.Redirect("../deny.aspx");
                return;
            }
        }

        protected void btn_reply_Click(object sender, EventArgs e)
        {
          
            this.Reply(id, txt_reply.Text);
            SendMail();
            string s = "<script>   parent.layer.closeAll(); </script>";
            Page.RegisterClientScriptBlock("exess", s);


        }

        protected void btn_replyclose_Click(object sender, EventArgs e)
        { 
            // Passes true for both flags, so the reply, the close and the solved status are
            // written in one batch.
            this.Reply(id, txt_reply.Text, true, true);
            SendMail();
            string s = "<script>   parent.layer.closeAll(); </script>";
            Page.RegisterClientScriptBlock("exess", s);
        }

        public void Reply(int id,string contents,bool isclose = false, bool issolved = false)
        {
            // The insert and the update run as one batch with shared parameters; @replyuserid and
            // @replyuser feed both statements.
            string sql = "  insert into helplist_reply (ticketid,contents,replydate,replyuser,replyuserid,userrole)\r\n                              values(@ticketid,@contents,@replydate,@replyuser,@replyuserid,@userrole) ; ";

            sql = sql +  "  update helpdesk_lists set  handleid=@replyuserid, handleby=@replyuser,   ";

            // Each optional fragment ends in a comma. handledate is appended last, so the set list
            // always ends without one.
            if (isclose)
            {
                sql = sql + "  isclose=1 , closedate=getdate(), closeby=@replyuser, ";
            }

            if (issolved)
            {
                sql = sql + "  status='solved',  ";
            }

            sql = sql + " handledate=getdate() ";

            sql = sql + " where id=@ticketid";

            // userrole is "Support" for support users and empty otherwise; replydate is the web
            // server's clock, while handledate uses the database's.
            SqlParameter[] parameters = new SqlParameter[]{
                         new SqlParameter("@ticketid",id)
                        ,new SqlParameter("@contents",contents)
                        ,new SqlParameter("@replyuser", username)
                        ,new SqlParameter("@replydate",DateTime.Now)
                          ,new SqlParameter("@userrole",issupport?"Support":"")
                          ,new SqlParameter("@replyuserid", uid)
                    };

            DBHelper.Instance.ExeNonquery(sql, parameters);
        }

        public void SendMail()
        {

            string email = "";
            string title="";
            if (Helper.IsSendmail) {

               
                // The recipient and title come from the query string rather than the ticket row; <
                // is stripped from both.
                email = Server.UrlDecode(Request.QueryString["contactemail"]).Replace("<", "");
                title = Server.UrlDecode(Request.QueryString["title"]).Replace("<", "");
                // Without an @ in the address, no mail is attempted.
                if (email.Contains("@"))
                {
                    // An empty catch surrounds the building and sending of the mail, so a mail
                    // failure does not stop the Wx notice.
                    try
                    {

                        string msgbody = MailHelper.GetMailContent(id);
                        if (issupport)
                        {
                            //如果是管理员在回复
                            Helper.Sendmail(email, username + "答复了【TicketID:" + id.ToString() + "】 问题," + title, msgbody);
                        }


                    }
                    catch (Exception)
                    {

                    }

                }

            }

          
         


            if (WxHelper.IsSendWxNotice) {
                // Absolute link to the mobile ticket view, built by GetFullUrl.
                string url = Helpdesk.BLL.HelpdeskHelper.GetFullUrl("m/ticket_view.aspx?id=" + id.ToString());
                string _title = Server.UrlDecode(Request.QueryString["title"]).Replace("<", "");
                if (issupport)
                {
                    string contents = username + "答复了【TicketID:" + id.ToString() + "】标题为" + _title + "问题, <a href=\"" + url + "\">详见此处</a>";
                    // The recipient id comes from the uid query parameter; int.Parse throws if it
                    // is absent.
                    WxHelper.SendNotice(int.Parse(Request.QueryString["uid"]), contents);
                }
           
            }





        }
    }
}
