/*
 * Records a reply to a helpdesk ticket and then sends notices about it. Page_Load reads the ticket
 * id, reply text, title and close flag from the request. One batched, parameterized command
 * inserts the reply row and sets the ticket's handler, and it also marks the ticket solved when
 * asked. SendNotice then reloads the ticket's contact email and owner. Only when the replier is
 * support does it mail the contact from a template and message the owner's username through
 * WxHelper and Dd.DdHelper, each channel behind its own switch.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.IO;
using DNHelper;
using System.Data;
using System.Data.SqlClient;
using Helpdesk.BLL;
using Helpdesk.DAL;
using Helpdesk.Model;

namespace helpdesk.Api
{
    public class Ticket_Reply_Op : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string id = Request["id"];
            string cnt = Request["cnt"];

            // Only the title is URL-decoded; id and cnt are used exactly as received.
            string title = Server.UrlDecode(Request["title"]);

            string username = UserHelper.GetUserName;
            int uid = UserHelper.GetUserId;
            // issupport sets both the userrole stored with the reply and whether any notice is
            // sent at all.
            bool issupport = R.IsSupport;
            // Only the exact value "1" closes the ticket; any other value, or a missing parameter,
            // just records the reply.
            bool isclose = (Request["isclose"] == "1");
            // Both statements run in one batch and share the parameters below, so the insert and
            // the ticket update use the same ticket id and user.
            string sql = "  insert into helplist_reply (ticketid,contents,replydate,replyuser,replyuserid,userrole)" +
                                "\r\n                              values(@ticketid,@contents,@replydate,@replyuser,@replyuserid,@userrole) ; ";

            sql += "  update helpdesk_lists set  handleid=@replyuserid, handleby=@replyuser,  ";
            // The close clause ends with a comma because handledate=getdate() always follows it,
            // which keeps the SET list valid with or without closing.
            if (isclose)
            {
                sql += " status='solved', isclose=1 , closedate=getdate(), closeby=@replyuser, ";
            }
            sql += " handledate=getdate() ";
            sql += " where id=@ticketid";


            // userrole is stored as "Support" for support staff and as an empty string for
            // everyone else.
            SqlParameter[] para = {
                                                      new SqlParameter("@ticketid", id),
                                                      new SqlParameter("@contents",cnt),
                                                      new SqlParameter("@replydate",DateTime.Now),
                                                      new SqlParameter("@replyuser", username),
                                                      new SqlParameter("@replyuserid", uid),
                                                      new SqlParameter("@userrole", issupport==true?"Support":"")
                                                };

            DBHelper.Instance.ExeNonquery(sql, para);
            // 发送邮件提醒
            SendNotice(issupport, username, id, title, cnt);

        }


        public void SendNotice(bool issupport, string username, string id, string title, string cnt)
        {


            // 回复邮件
            string url = Helpdesk.BLL.HelpdeskHelper.GetFullUrl("helpdesk/ticket_view.aspx?id=" + id);

            int ticketId;
            // A non-numeric id leaves ticketId at 0, so the lookup uses id=0 and never the raw
            // text.
            int.TryParse(id, out ticketId);
            DataSet ds = DBHelper.Instance.ExeDataSet(" select contactemail, title, uid from helpdesk_lists where id=" + ticketId);
            // Assumes the ticket row exists; with no row, Rows[0] throws after the reply has
            // already been saved.
            DataRow dr = ds.Tables[0].Rows[0];
            string toEmail = dr["contactemail"].ToString();

            // The owner's username is the recipient of the Wx and Dd messages; it is empty when
            // the uid has no user row.
            string rUsername = DBHelper.Instance.ExeScalar(" select username from users_users where uid=" + dr["uid"])?.ToString() ?? "";
            string toList = "";
            // 发送通知邮件
            if (Helper.IsSendmail)
            {

                toList = toEmail;
                // Mail is attempted only when the contact address contains "@".
                if (toList.Contains("@"))
                {
                    // Failures while reading the template or sending are swallowed, so the Wx and
                    // Dd channels below still run.
                    try
                    {
                        if (issupport == true)
                        {
                            // The relative path resolves one folder above this page.
                            string template = File.ReadAllText(Server.MapPath("../template/Mailtemplate_reply.htm"));
                            template = template.Replace("$url$", url);
                            template = template.Replace("$id$", id.ToString());
                            template = template.Replace("$displayname$", username);
                            template = template.Replace("$deptname$", UserHelper.GetDeptname);
                            // submitdate is filled with the time of sending, not the ticket's own
                            // date.
                            template = template.Replace("$submitdate$", DateTime.Now.ToString("yyyy-MM-dd HH:mm"));
                            template = template.Replace("$title$", title);
                            template = template.Replace("$contents$", cnt);


                            Helper.Sendmail(toList, (username + "答复了【TicketID:" + id + "】 问题," + title), template);


                        }
                    }
                    catch (Exception)
                    {
                    }

                }
            }
            // 发送微信通知

            if (WxHelper.IsSendWxNotice)
            {
                if (issupport == true)
                {
                    // cnt is reused for the message text, and the Dd branch overwrites it again,
                    // so each channel gets its own wording.
                    cnt = username + "答复了【TicketID:" + id + "】标题为" + title + "问题, <a href=\"" + url + "\">详见此处</a>";


                    WxHelper.SendNotice(rUsername, cnt);
                }
            }

            // 钉钉发送提醒
            if (Dd.DdHelper.IsSendDdNotice)
            {
                if (issupport == true)
                {

                    cnt = username + "答复了【TicketID:" + id + "】标题为" + title + "问题。";

                    Dd.DdHelper.SendNotice(rUsername, "答复问题通知", cnt, "新回复",url);

                }
            }
        }
    }
}
