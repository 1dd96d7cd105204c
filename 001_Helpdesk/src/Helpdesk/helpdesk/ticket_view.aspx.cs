/*
 * Shows one ticket, chosen by the id query string, and lets the viewer reply, change status,
 * priority, method, categories and spent hours, close, reopen or delete it. Page_Load sets id,
 * uid, username and issupport on every request before any event handler runs. issupport is true
 * for members of the support role, or when helpdesk_assigntome has a row for this user and ticket.
 * When issupport is true the TicketsHelper calls get -1 instead of uid, and plain users pass their
 * own uid. Restore fills the labels and dropdowns on the first request and sends a non-owner who
 * is not support to deny.aspx.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Helpdesk.BLL;
using System.Data.SqlClient;
using SiteUtils;
using System.IO;
namespace Helpdesk.Helpdesk
{
    public partial class ticket_view : System.Web.UI.Page
    {

        public int id = 0;
        public int uid = 0;
        public string username = "";
        /// <summary>
        /// issupport is not kept in view state; each postback recomputes it in Page_Load, and the
        /// handlers read that value.
        /// </summary>
        bool issupport = false;


        protected void Page_Load(object sender, EventArgs e)
        {

            // With no id in the query string, loading stops here: id and uid stay 0, issupport
            // stays false and nothing is bound.
            if (Request.QueryString["id"] != null)
            {
                // int.Parse throws for an id that is not numeric.
                id = int.Parse(Request.QueryString["id"]);

                uid = UserHelper.GetUserId;
                username = UserHelper.GetUserName;
                issupport = UserHelper.IsInAnyRoles(HelpdeskConst.Supporter);

                // A positive count of assignments from this ticket to the current user grants the
                // same rights as the support role.
                object a = DBHelper.Instance.ExeScalar(" select count(*) from helpdesk_assigntome  where touid=" + uid + "  and tid=" + id);

                if (a == null || a == System.DBNull.Value)
                {

                }
                else
                {
                    if (int.Parse(a.ToString()) > 0)
                    {
                        issupport = true;
                    }
                }

            }
            else
            {
                return;
            }
            // On postback the controls keep their values from view state, so Restore runs only
            // once and does not overwrite what the user changed.
            if (!Page.IsPostBack)
            {
                pnl_normal.Visible = true;
                pnl_edit.Visible = false;
                BindStatus();
                Restore(id);
            }

        }
        /// <summary>
        /// The three category lists cascade: level 1 is filled on its own, level 2 from level 1's
        /// selection and level 3 from level 2's, so they must be bound in that order.
        /// </summary>
        public void BindCategory()
        {

            CategoryHelper.BindCategory1(ddl_category1);
        }
        public void BindCategory2()
        {
            CategoryHelper.BindSubCategory(ddl_category1, ddl_category2);
        }
        public void BindCategory3()
        {
            CategoryHelper.BindSubCategory(ddl_category2, ddl_category3);
        }
        /// <summary>
        /// Restore selects status and priority by item text, so these lists must be filled before
        /// it runs.
        /// </summary>
        public void BindStatus()
        {
            HelpdeskStatus.FillDropdownNoColor(ddl_priority, HelpdeskConst.Priority);
            HelpdeskStatus.FillDropdownNoColor(ddl_status, HelpdeskConst.Status);

        }



        /// <summary>
        /// Posts a reply. It saves the reply row and the ticket's handler fields in one batch,
        /// optionally mails the parties, then shows a result and refreshes the page.
        /// </summary>
        protected void Button1_Click(object sender, EventArgs e)
        {
            if (!CanAccessTicket())
            {
                Response.Redirect("deny.aspx");
                return;
            }
            string userrole = "";
            // The reply row is tagged "Support" for supporters; for anyone else the role is an
            // empty string.
            if (issupport)
            {
                userrole = "Support";
            }

            SqlParameter[] ps = new SqlParameter[]
	{
	     new SqlParameter("@ticketid",id),
	     new SqlParameter("@contents",txtNewComment.Text),
	     new SqlParameter("@replydate",DateTime.Now),
	     new SqlParameter("@replyuser",UserHelper.GetUserName),
	     new SqlParameter("@replyuserid",UserHelper.GetUserId),
	     new  SqlParameter("@userrole",userrole),
	     new SqlParameter("@handleby",username ?? "")
	};
            // Both statements run in one ExeNonquery call: the reply is inserted and the ticket
            // records the current user as its last handler, with the database time.
            string sql = @"insert into helplist_reply
             (ticketid,contents,replydate,replyuser,replyuserid,userrole)
            values
             (@ticketid,@contents,@replydate,@replyuser,@replyuserid,@userrole) ;
            update helpdesk_lists set  handleid=" + uid + ", handleby=@handleby, handledate=getdate()  where id=" + id + "";

            DBHelper.Instance.ExeNonquery(sql, ps);

            //send mail


            string mails = "";

            // Mail is sent only when the web config setting issendmail is "1".
            if (Helper.GetWebconfig("issendmail") == "1")
            {

                // The first result set holds the ticket's email and contact email; the second
                // holds the current user's own email.
                DataSet a = DBHelper.Instance.ExeDataSet(" select email, contactemail from helpdesk_lists where id=" + id + ";  select email from users_users where uid=" + uid);

                if (a.Tables[0].Rows.Count > 0)
                {
                    DataRow r = a.Tables[0].Rows[0];

                    if (r["email"].ToString() != "")
                    {
                        mails += r["email"].ToString() + ";";
                    }
                    if (r["contactemail"].ToString() != "")
                    {
                        mails += r["contactemail"].ToString() + ";";
                    }
                }

                if (a.Tables[1].Rows.Count > 0)
                {
                    DataRow r = a.Tables[1].Rows[0];

                    if (r["email"].ToString() != "")
                    {
                        mails += r["email"].ToString() + ";";
                    }
                }







                string mailstr = "";
                // Rebuilding the list drops empty entries, so for example "A;;B;" becomes "A;B;".
                string[] ml = mails.Split(';');
                foreach (string s in ml)
                {
                    if (s != "")
                    {
                        mailstr += s + ";";
                    }
                }

                mails = mailstr;


                if (mails != "" && mails != ";")
                {


                    string url = HelpdeskHelper.GetFullUrl("helpdesk/ticket_view.aspx?id=" + id + "");
                    // A failed template read or send only shows a message; the reply is already
                    // saved and the refresh below still runs.
                    try
                    {
                        string mt = File.ReadAllText(Server.MapPath("../template/Mailtemplate_reply.htm"));
                        mt = mt.Replace("$url$", url);
                        mt = mt.Replace("$id$", id.ToString());
                        mt = mt.Replace("$displayname$", UserHelper.GetUserName);
                        mt = mt.Replace("$deptname$", UserHelper.GetDeptname);
                        mt = mt.Replace("$submitdate$", DateTime.Now.ToString());
                        mt = mt.Replace("$title$", lbl_title.Text);
                        mt = mt.Replace("$contents$", txtNewComment.Text);

                        // lbl_title holds HTML-encoded text, so it is decoded for the plain-text
                        // subject.
                        Helper.Sendmail(mails, UserHelper.GetUserName + "答复了Ticket ID为 " + id + " 问题," + HttpUtility.HtmlDecode(lbl_title.Text), mt);
                    }
                    catch (Exception ex)
                    {
                        Helper.Result(this, "提交成功，但是发送邮件失败");
                    }


                }
            }







            Helper.ResultRefresh(this, "操作成功");
        }




        /// <summary>
        /// Supporters pass -1 and others pass their own uid; the browser then goes to
        /// Ticket_my.aspx.
        /// </summary>
        protected void btndelete_Click(object sender, EventArgs e)
        {
            if (issupport)
            {
                TicketsHelper.DeleteTicket(id, -1);
            }
            else
            {
                TicketsHelper.DeleteTicket(id, uid);

            }

            Response.Redirect("Ticket_my.aspx");

        }


        /// <summary>
        /// The priority is passed by its item text, not its value; AutoPostBack on the list is
        /// assumed for this to fire on change.
        /// </summary>
        protected void ddl_priority_SelectedIndexChanged(object sender, EventArgs e)
        {

            if (issupport)
            {
                TicketsHelper.ChangeTicketPriority(id, -1, ddl_priority.SelectedItem.Text);
            }
            else
            {
                TicketsHelper.ChangeTicketPriority(id, uid, ddl_priority.SelectedItem.Text);
            }

        }

        protected void ddl_status_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (issupport)
            {
                TicketsHelper.ChangeTicketProcessStatus(id, -1, ddl_status.SelectedItem.Text);
            }
            else
            {
                TicketsHelper.ChangeTicketProcessStatus(id, uid, ddl_status.SelectedItem.Text);
            }
        }

        protected void edit_Click(object sender, EventArgs e)
        {
            Response.Redirect("ticket_new.aspx?id=" + id);
        }

        /// <summary>
        /// hf_isclose holds the isclose value Restore read, so "1" reopens the ticket and any other
        /// value closes it.
        /// </summary>
        protected void btnclose_Click(object sender, EventArgs e)
        {
            if (issupport) uid = -1;
            if (hf_isclose.Value == "1")
            {
                TicketsHelper.OpenTicket(id, uid);
                Helper.ResultRefresh(this, "操作成功");
            }
            else
            {
                TicketsHelper.CloseTicket(id, uid);
                Helper.ResultRefresh(this, "操作成功");
            }

        }

        /// <summary>
        /// After the access check, input that decimal.TryParse rejects shows a message and nothing
        /// is saved.
        /// </summary>
        protected void btn_spenthour_Click(object sender, EventArgs e)
        {
            if (!CanAccessTicket())
            {
                Response.Redirect("deny.aspx");
                return;
            }
            decimal hours;
            if (!decimal.TryParse(txt_spenthours.Text, out hours))
            {
                Helper.Result(this, "请输入数字");
                return;
            }
            TicketsHelper.SpentHour(id, hours);
            Helper.Result(this, "操作成功");
        }

        /// <summary>
        /// Level 3 is rebound after level 2 so it follows level 2's new default selection.
        /// </summary>
        protected void ddl_category1_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.BindCategory2();
            this.BindCategory3();
        }



        /// <summary>
        /// Swaps the read-only category labels for the three dropdowns until btn_save swaps them
        /// back.
        /// </summary>
        protected void btnchangecat_Click(object sender, EventArgs e)
        {
            pnl_normal.Visible = false;
            pnl_edit.Visible = true;
        }

        /// <summary>
        /// The labels are updated from the chosen items before saving. An empty list leaves
        /// SelectedItem null, and a value that is not an integer makes int.Parse throw.
        /// </summary>
        public void btn_save_Click(object sender, EventArgs e)
        {
            pnl_normal.Visible = true;
            pnl_edit.Visible = false;
            if (issupport) uid = -1;

            lbl_category1.Text = HttpUtility.HtmlEncode(ddl_category1.SelectedItem.Text);
            lbl_category2.Text = HttpUtility.HtmlEncode(ddl_category2.SelectedItem.Text);
            lbl_category3.Text = HttpUtility.HtmlEncode(ddl_category3.SelectedItem.Text);
            TicketsHelper.UpdateCategory(int.Parse(ddl_category1.SelectedItem.Value), ddl_category1.SelectedItem.Text, int.Parse(ddl_category2.SelectedItem.Value), ddl_category2.SelectedItem.Text,
                int.Parse(ddl_category3.SelectedItem.Value), ddl_category3.SelectedItem.Text, id, uid);

        }



        /// <summary>
        /// If the ticket has no row, nothing is bound. Response.Redirect ends the request, so a
        /// non-owner who is not support never reaches the fields below.
        /// </summary>
        public void Restore(int id)
        {
            DataSet ds = TicketsHelper.GetTicketByid(id);

            if (ds.Tables[0].Rows.Count > 0)
            {
                DataRow r = ds.Tables[0].Rows[0];

                int rsubmituid = int.Parse(r["uid"].ToString());
                if (rsubmituid != uid)
                {
                    if (!issupport)
                    {
                        Response.Redirect("deny.aspx");
                    }

                }
                lbl_title.Text = HttpUtility.HtmlEncode(r["title"].ToString());
                lbl_contents.Text = HttpUtility.HtmlEncode(r["contents"].ToString());
                lbl_contactdept.Text = HttpUtility.HtmlEncode(r["contactdept"].ToString());
                lbl_contactemail.Text = HttpUtility.HtmlEncode(r["contactemail"].ToString());
                lbl_contacttel.Text = HttpUtility.HtmlEncode(r["contacttel"].ToString());
                lbl_contactname.Text = HttpUtility.HtmlEncode(r["contactname"].ToString());


                // FindByText returns null when no item matches, so Selected throws and the catch
                // ignores it. Because both lines share one try, an unmatched status also leaves
                // priority unselected.
                try
                {
                    this.ddl_status.Items.FindByText(r["status"].ToString()).Selected = true;
                    this.ddl_priority.Items.FindByText(r["priority"].ToString()).Selected = true;
                }
                catch
                {

                }

                // Clearing the selections first lets FindByValue below mark a single item per
                // list.
                ddl_category1.SelectedIndex = -1;
                ddl_category2.SelectedIndex = -1;
                ddl_category3.SelectedIndex = -1;

                lbl_category1.Text = HttpUtility.HtmlEncode(r["category1name"].ToString());
                lbl_category2.Text = HttpUtility.HtmlEncode(r["category2name"].ToString());
                lbl_category3.Text = HttpUtility.HtmlEncode(r["category3name"].ToString());


                // Each level is bound, then selected, before the next level is bound, because the
                // next list's items depend on that selection.
                BindCategory();
                try
                {
                    ddl_category1.Items.FindByValue(r["category1id"].ToString()).Selected = true;
                }
                catch
                {

                }
                BindCategory2();
                try
                {
                    ddl_category2.Items.FindByValue(r["category2id"].ToString()).Selected = true;
                }
                catch
                {

                }
                BindCategory3();
                try
                {
                    ddl_category3.Items.FindByValue(r["category3id"].ToString()).Selected = true;
                }
                catch
                {

                }



                lbl_pcname.Text = HttpUtility.HtmlEncode(r["pcname"].ToString());
                lbl_assettag.Text = HttpUtility.HtmlEncode(r["assettag"].ToString());
                lbl_serial.Text = HttpUtility.HtmlEncode(r["serial"].ToString());
                lbl_ip.Text = HttpUtility.HtmlEncode(r["ip"].ToString());
                lbl_bit32.Text = HttpUtility.HtmlEncode(r["bit32"].ToString());
                lbl_ie.Text = HttpUtility.HtmlEncode(r["ie"].ToString());
                lbl_os.Text = HttpUtility.HtmlEncode(r["os"].ToString());
                lbl_mainboardmanufacturer.Text = HttpUtility.HtmlEncode(r["mainboardmanufacturer"].ToString());
                lbl_mainboardserialno.Text = HttpUtility.HtmlEncode(r["mainboardserialno"].ToString());
                lbl_createdate.Text = HttpUtility.HtmlEncode(r["createdate"].ToString());
                hl_username.Text = HttpUtility.HtmlEncode(r["username"].ToString());
                hl_username.Target = "_blank";
                hl_username.NavigateUrl = "../Book/Admin/UsersEdit.aspx?id=" + r["uid"].ToString();
                lbl_id.Text = id.ToString();
                // Spent hours go into an editable TextBox as stored, so btn_spenthour_Click saves
                // whatever the user leaves there.
                txt_spenthours.Text = r["hour"].ToString();
                lb_lastreply.Text = HttpUtility.HtmlEncode(r["handledate"].ToString() + " by. " + r["handleby"].ToString());
                lbl_close.Text = HttpUtility.HtmlEncode(r["closedate"].ToString() + " by. " + r["closeby"].ToString());
                // The hidden field carries the closed state to btnclose_Click on the next
                // postback.
                hf_isclose.Value = r["isclose"].ToString();




                // A closed ticket disables every editing control and turns the close button into a
                // reopen button with its own confirmation.
                if (r["isclose"].ToString() == "1")
                {
                    lbl_note.Text = "该问题已经关闭，无法进行操作，如需编辑，请单击“重新开启”按钮";
                    btndelete.Visible = false;
                    btnclose.Text = "重新开启";
                    btnclose.OnClientClick = "return confirm('确定要重新开启此问题吗?');";

                    txtNewComment.Enabled = false;

                    ddl_priority.Enabled = false;
                    ddl_status.Enabled = false;
                    txt_spenthours.Enabled = false;
                    btnedit.Enabled = false;

                    btnok.Enabled = false;
                    btnreply.Enabled = false;
                    btnchangecat.Enabled = false;
                    btnsolvedclose.Enabled = false;
                    btnsolvedclose.Visible = false;



                }
                else
                {
                    lbl_note.Text = "";
                    btnclose.Text = "关闭";
                    btnclose.OnClientClick = "return confirm('确定要关闭此问题吗?');";
                    txtNewComment.Enabled = true;
                    ddl_priority.Enabled = true;
                    ddl_status.Enabled = true;
                    txt_spenthours.Enabled = true;
                    btnedit.Enabled = true;

                    btnok.Enabled = true;

                    btnreply.Enabled = true;
                    btnchangecat.Enabled = true;
                    btnsolvedclose.Enabled = true;
                    btnsolvedclose.Visible = true;
                    // The open branch enables btnok above, but this final step keeps it enabled
                    // only for supporters.
                    if (issupport)
                    {
                        btnok.Enabled = true;
                    }
                    else
                    {
                        btnok.Enabled = false;
                    }
                }




                try
                {
                    ddl_method.Items.FindByValue(r["method"].ToString()).Selected = true;
                }
                catch
                {

                }
                // Replies are listed newest first, by id descending.
                rpt_reply.DataSource = DBHelper.Instance.ExeDataSet(" select * from helplist_reply where ticketid=" + id + " order by id desc");
                rpt_reply.DataBind();

            }
        }

        protected void ddl_category2_SelectedIndexChanged(object sender, EventArgs e)
        {

            this.BindCategory3();
        }



        /// <summary>
        /// Closes the ticket and then sets its status to "solved", both with the same uid (-1 for
        /// supporters).
        /// </summary>
        protected void btnsolvedclose_Click(object sender, EventArgs e)
        {
            if (issupport) uid = -1;
            TicketsHelper.CloseTicket(id, uid);
            TicketsHelper.ChangeTicketProcessStatus(id, uid, "solved");
            Helper.ResultRefresh(this, "操作成功");
        }
        /// <summary>
        /// After the access check, the ticket's method is saved as the selected item's value.
        /// </summary>
        protected void ddl_method_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!CanAccessTicket())
            {
                Response.Redirect("deny.aspx");
                return;
            }
            string sql = @" update helpdesk_lists set method=@method where id=" + id;
            DBHelper.Instance.ExeNonquery(sql, new SqlParameter[] { new SqlParameter("@method", ddl_method.SelectedItem.Value) });

        }

        /// <summary>
        /// Supporters always pass. Anyone else passes only if the ticket exists and its uid column
        /// equals the current uid. The reply, spent-hours and method handlers call this first.
        /// </summary>
        private bool CanAccessTicket()
        {
            if (issupport) return true;
            DataSet ds = TicketsHelper.GetTicketByid(id);
            return ds.Tables[0].Rows.Count > 0 && int.Parse(ds.Tables[0].Rows[0]["uid"].ToString()) == uid;
        }
    }
}
