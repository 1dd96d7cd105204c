/*
 * Shows the current user's tickets, with a filter menu and per-status counts. Page_Load stores the
 * user id and name in fields. Page_PreRender then binds the list and the counts, so they run after
 * any postback handler, and a deletion in lv_lists_ItemCommand shows in the same response. Bind
 * picks the ticket set from the processstatus and isclose query values. GetStat fills the six
 * count labels from one batched query.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Helpdesk.BLL;
namespace Helpdesk.Helpdesk
{
    public partial class MyTickets : System.Web.UI.Page
    {
        /// <summary>
        /// Set in Page_Load, before the event handlers and PreRender read it, so every step works
        /// on the same user.
        /// </summary>
        public int uid = 0;
        public string username = "";
        protected void Page_Load(object sender, EventArgs e)
        {
            this.uid = UserHelper.GetUserId;
            this.username= UserHelper.GetUserName;

        }

        protected void Page_PreRender(object sender, EventArgs e)
        {
            Bind();
            GetStat();
        }


        public void Bind()
        {
            // Both values may be given. The isclose switch runs second, so its result replaces the
            // processstatus one. Example: ?processstatus=solved&isclose=1 highlights both li2 and
            // li4, but lists closed tickets.
            string processstatus = Request.QueryString["processstatus"];
            string isclose=Request.QueryString["isclose"];
            // A new DataSet has no tables. That is how the check below tells that neither switch
            // matched.
            DataSet ds = new DataSet();

            switch (processstatus)
            {
                case "unsolved":
                    li1.Attributes["class"]="active2";
                    a1.Attributes["style"]=" color:orange; font-weight:bold ";
                    ds = TicketsHelper.GetTicketByProcessStatus(TicketProcessStatus.unsolved, uid);
                    break;
                case "solved":
                    li2.Attributes["class"] = "active2";
                    a2.Attributes["style"] = " color:orange; font-weight:bold ";
                    ds = TicketsHelper.GetTicketByProcessStatus(TicketProcessStatus.solved,uid);
                    break;
                case "pending":
                    li3.Attributes["class"] = "active2";
                    a3.Attributes["style"] = " color:orange; font-weight:bold ";
                    ds = TicketsHelper.GetTicketByProcessStatus(TicketProcessStatus.pending,uid);
                    break;
                default:
                    break;
            }

            switch (isclose)
            {
                case "1":
                    li4.Attributes["class"] = "active2";
                    a4.Attributes["style"] = " color:orange; font-weight:bold ";
                    ds = TicketsHelper.GetTicketByCloseStatus(TicketStatus.Close, uid); 
                    break;
                case "0":
                    li5.Attributes["class"] = "active2";
                    a5.Attributes["style"] = " color:orange; font-weight:bold ";
                    ds = TicketsHelper.GetTicketByCloseStatus(TicketStatus.Open, uid);
                    break;
                default:
                    break;
            }
           
            // When ds still has no tables, all of the user's tickets are shown and the "all" entry
            // li0 is highlighted.
            if (ds.Tables.Count > 0)
            {
                lv_lists.DataSource = ds;
                lv_lists.DataBind();
            }
            else
            {
                li0.Attributes["class"] = "active2";
                a0.Attributes["style"] = " color:orange; font-weight:bold ";
                lv_lists.DataSource = TicketsHelper.GetTicketByuid(uid);
                lv_lists.DataBind();
            }


        }
        public void GetStat()
        {

            int uid = UserHelper.GetUserId;
            // The six statements return six result sets in this order, read below as Tables[0] to
            // Tables[5]. uid is an int, so only digits are joined into the text.
            string sql=@"
select count(*)  from helpdesk_lists where uid="+ uid +@" ;
select count(*)  from helpdesk_lists where (status='unsolved')  and uid="+uid+@";
select count(*)  from helpdesk_lists where status='solved' and uid="+uid+ @" ;
select count(*)  from helpdesk_lists where status='pending' and uid="+uid+ @" ;
select count(*)  from helpdesk_lists where  isclose=1 and uid="+uid+ @" ;
select count(*)  from helpdesk_lists where  isclose=0 and uid="+uid+"";

            DataSet ds = DBHelper.Instance.ExeDataSet(sql);

            // Each result set is one row with one count value.
            lbl_total.Text = ds.Tables[0].Rows[0][0].ToString();
            lbl_unsolved.Text = ds.Tables[1].Rows[0][0].ToString();
            lbl_solved.Text = ds.Tables[2].Rows[0][0].ToString();
            lbl_pending.Text = ds.Tables[3].Rows[0][0].ToString();
            lbl_closed.Text = ds.Tables[4].Rows[0][0].ToString();
            lbl_unclosed.Text = ds.Tables[5].Rows[0][0].ToString();
        }

        protected void lv_lists_ItemCommand(object sender, ListViewCommandEventArgs e)
        {
            // "del" deletes every checked row in the list, not only the row whose button raised
            // the command.
            if (e.CommandName == "del")
            {
                string ids = "";
                List<SqlParameter> paras = new List<SqlParameter>();
                foreach (ListViewDataItem item in lv_lists.Items)
                {
                    HtmlInputCheckBox cb = item.FindControl("CheckBox1") as HtmlInputCheckBox;
                    if (cb != null)
                    {
                        if (cb.Checked == true)
                        {
                            // Example: two checked boxes give parameters @id0 and @id1, and ids
                            // "@id0,@id1,"; the trailing comma is trimmed before it goes into the
                            // IN list.
                            string paraName = "@id" + paras.Count;
                            paras.Add(new SqlParameter(paraName, cb.Value));
                            ids = ids + paraName + ",";

                        }
                    }
                }

                if (!string.IsNullOrEmpty(ids))
                {

                     if (ids.StartsWith(","))
                     {
                         ids = ids.Substring(1, ids.Length - 1);
                     }
                     if (ids.EndsWith(","))
                     {
                         ids = ids.Substring(0, ids.Length - 1);
                     }
                    //物理删除，或是f_del=1;
                    paras.Add(new SqlParameter("@uid", uid));
                    // The uid condition limits the delete to tickets owned by the current user,
                    // whatever ids were posted.
                    DBHelper.Instance.ExeNonquery(" delete from helpdesk_lists where id in ( " + ids + " ) and uid=@uid", paras.ToArray());
                     Helper.ResultRefresh(this, "操作成功");
                   
                }
            }
        }
    }
}
