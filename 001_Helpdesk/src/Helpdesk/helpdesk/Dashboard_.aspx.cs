/*
 * Lists helpdesk tickets for the current user, with search filters and bulk actions on checked
 * rows. Bind picks a base query from the status query-string value (absent, solved, unsolved or
 * assignme) and appends SqlCondition's filter clauses. It runs in PreRender, so the list reflects
 * button actions and paging handled earlier in the same request. Each bulk handler collects ticket
 * ids through GetIds, runs one SQL batch, writes a log entry, clears the myticket session entry
 * and rebinds.
 */
using System;
using System.Data;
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
    public class Dashboard_my : System.Web.UI.Page
    {
        protected HtmlForm form1;
        protected TextBox txt_tickid;
        protected TextBox txt_from;
        protected TextBox txt_to;
        protected TextBox txt_username;
        protected DropDownList ddl_processstatus;
        protected TextBox txt_key;
        protected Button Button1;
        protected Button btn_open;
        protected Button btnclose;
        protected Button btndelete;
        protected DropDownList ddl_status;
        protected Button btn_status;
        protected DropDownList ddl_assign;
        protected Button btn_assign;
        protected ListView lv_lists;
        protected DataPager Pager;

        /// <summary>
        /// Both values are captured as field initializers when the page instance is created. Bind,
        /// isbold and every bulk action then use this one snapshot of the signed-in user.
        /// </summary>
        public int _uid = UserHelper.GetUserId;
        public string _username = UserHelper.GetUserName;
        protected void Page_Load(object sender, EventArgs e)
        {

            if (!Page.IsPostBack)
            {
                // The dropdowns are filled only on the first request. On postbacks their items and
                // selection come back from view state, which the status and assign buttons rely
                // on.
                HelpdeskStatus.FillDropdown(ddl_status, "status");
                ddl_assign.DataSource = TicketsHelper.GetPowerUser("supporter");
                ddl_assign.DataTextField = "username";
                ddl_assign.DataValueField = "uid";
                ddl_assign.DataBind();
            }


        }

        //前一个是状态判断，  后面是sla时间判断。

        public bool isvisible(object status, object isclose, object sla)
        {
            // Returns true only for a ticket that is unsolved, not closed and past its SLA date. A
            // null argument or an unparsable sla value lands in the catch and yields false, so one
            // bad row doesn't stop the list from binding.
            try
            {
                if (status.ToString() == "unsolved")
                {
                    if (isclose.ToString() == "0")
                    {
                        if (DateTime.Parse(sla.ToString()) < DateTime.Now)
                        { return true; }
                    }
                }
            }
            catch { return false; }
            return false;
        }



        protected void Page_PreRender(object sender, EventArgs e)
        {
            Bind();

        }
        /// <summary>
        /// ticket ID, title, content,username,processstatus
        /// </summary>
        /// <returns></returns>
        public string SqlCondition()
        {
            // Each filled filter adds one " and ..." clause, so the result must follow a WHERE
            // that already has a condition, such as 1=1 or a user filter. When every box is empty,
            // it returns an empty string.
            string s = "";
            if (txt_tickid.Text != "")
            {
                // The ticket id goes through long.Parse, so a non-numeric entry throws
                // FormatException before any SQL is built.
                s += "  and v_tickets.id=" + long.Parse(txt_tickid.Text);
            }
            if (txt_from.Text != "")
            {
                s += " and  createdate>='" + txt_from.Text.Replace("'", "''") + "'";
            }
            if (txt_to.Text != "")
            {
                // The upper bound is exclusive and moved one day on. A to-date of day D becomes
                // createdate < midnight of D+1, so tickets created at any time on D are included.
                // The DateTime is written into the SQL with the server culture's default
                // formatting.
                s += " and  createdate<'" + DateTime.Parse(txt_to.Text).AddDays(1) + "'";
            }
            if (txt_username.Text != "")
            {
                s += " and username like '%" + txt_username.Text.Replace("'", "''") + "%' ";
            }

            // An empty selected value means "any status", so no clause is added.
            if (ddl_processstatus.SelectedItem.Value != "")
            {
                s += " and status='" + ddl_processstatus.SelectedItem.Value.Replace("'", "''") + "' ";
            }
            if (txt_key.Text != "")
            {
                string key = txt_key.Text.Replace("'", "''");
                // The key matches either the concatenated title and contents, or the contents of
                // any reply on the ticket. Both tests sit inside one outer parenthesis, so the OR
                // doesn't escape the surrounding AND clauses.
                s += "  and   ((title+contents like '%" + key + "%') ";
                s += @" or  (v_tickets.id in
   ( select ticketid from helplist_reply where contents like '%" + key + "%')\r\n)) ";
            }
            return s;

        }
        public void Bind()
        {
            string s = "";

            // With no status parameter, every ticket is listed. A status value other than the
            // three handled below leaves lv_lists unbound in this request.
            if (Request.QueryString["status"] == null)
            {
                s = @"
select v_tickets.id,title,priority,status,createdate,username,assignuid,sladate,handleby,isclose,uids,usernames from v_tickets left join helphesk_categories
on v_tickets.category2id=helphesk_categories.id 
where 1=1
";
                s += SqlCondition();
                s += " order by id desc ";
                lv_lists.DataSource = DBHelper.Instance.ExeDataSet(s);
                lv_lists.DataBind();
            }
            else
            {

                s = "";
                if (Request.QueryString["status"] == "solved")
                {
                    // "solved" lists the tickets on which the current user has posted at least one
                    // reply.
                    s = @" 
select v_tickets.id,title,priority,status,createdate,username,assignuid,sladate,handleby,isclose,uids,usernames  from v_tickets left join helphesk_categories
      on v_tickets.category2id=helphesk_categories.id 
   where   v_tickets.id in (
select  distinct(ticketid) from helplist_reply   where replyuserid=" + _uid + " )  ";
                    s += SqlCondition();
                    s += " order by id desc ";
                    DataSet ds = DBHelper.Instance.ExeDataSet(s);
                    lv_lists.DataSource = ds;
                    lv_lists.DataBind();
                }
                else if (Request.QueryString["status"] == "unsolved")
                {
                    // "unsolved" lists tickets not yet solved whose category uids contain ";uid;".
                    s = @" 
   


  select v_tickets.id,title,priority,status,createdate,username,assignuid,sladate,handleby,isclose,uids,usernames from v_tickets
left join helphesk_categories
      on v_tickets.category2id=helphesk_categories.id where uids like '%;" + _uid + @";%'  
and status<>'solved'  
     ";
                    s += SqlCondition();
                    s += " order by id desc ";
                    DataSet ds = DBHelper.Instance.ExeDataSet(s);
                    lv_lists.DataSource = ds;
                    lv_lists.DataBind();
                }
                else if (Request.QueryString["status"] == "assignme")
                {
                    // "assignme" lists tickets that have a helpdesk_assigntome row with the
                    // current user as recipient.
                    s = @"  

  select v_tickets.id,title,priority,status,createdate,username,assignuid,sladate,handleby,isclose,uids,usernames from v_tickets
left join helphesk_categories
      on v_tickets.category2id=helphesk_categories.id where 
v_tickets.id in ( select  distinct(tid)  from helpdesk_assigntome   where touid=" + _uid + @" )
      ";
                    s += SqlCondition();
                    s += " order by id desc ";
                    DataSet ds = DBHelper.Instance.ExeDataSet(s);
                    lv_lists.DataSource = ds;
                    lv_lists.DataBind();
                }
            }
        }

        protected void btn_search_Click(object sender, EventArgs e)
        {

        }
        protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            // The pager's start row and page size must be set before rebinding, or the ListView
            // keeps showing the old page. PreRender then calls Bind once more.
            this.Pager.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);

            Bind();
        }
        /// <summary>
        /// Returns a CSS class name. Unassigned tickets get normalticket, tickets assigned to the
        /// current user get boldticket, and tickets assigned to anyone else get grayticket.
        /// </summary>
        public string isbold(object assignuid)
        {


            if (assignuid.ToString() == "")
            {
                return "normalticket";

            }
            else if (assignuid.ToString() == _uid.ToString())
            {
                return "boldticket";
            }
            else if (assignuid.ToString() != _uid.ToString())
            {
                return "grayticket";
            }
            return "normalticket";

        }
        /// <summary>
        /// Shared by the open and close buttons, which are told apart by CommandArgument. "close"
        /// sets isclose=1 and closeby; any other argument reopens the tickets. Both paths record
        /// who handled them and when, and nothing runs when no row is checked.
        /// </summary>
        protected void btnopenclose_Click(object sender, EventArgs e)
        {
            string id = GetIds();
            if (id == "")
            { }
            else
            {
                string sql = "";
                if (((Button)(sender)).CommandArgument == "close")
                {
                    sql = " update helpdesk_lists set  isclose=1, closeby='" + _username.Replace("'", "''") + "', handleby='" + _username.Replace("'", "''") + "', handleid=" + _uid + ", handledate=getdate()   where id in(" + id + ")";
                }
                else
                {
                    sql = " update helpdesk_lists set  isclose=0,  handleby='" + _username.Replace("'", "''") + "', handleid=" + _uid + ", handledate=getdate()   where id in(" + id + ")";
                }
                DBHelper.Instance.ExeNonquery(sql);
                if (((Button)(sender)).CommandArgument == "close")
                {
                    HelpdeskHelper.InsertLog(LogType.TicketClosed, _username + LogTip.TicketClosedTitle + id, "");
                }
                else
                {
                    HelpdeskHelper.InsertLog(LogType.TicketReOpened, _username + LogTip.TicketReOpenedTitle + id, "");
                }
                // The myticket session entry is cleared after each change, and the list is rebound
                // so the new state shows in the same response.
                Session["myticket"] = null;
                this.Bind();

            }
        }

        /// <summary>
        /// Deletes every checked ticket in a single statement, logs the id list and rebinds. An
        /// empty selection does nothing.
        /// </summary>
        protected void btndelete_Click(object sender, EventArgs e)
        {
            string id = GetIds();
            if (id == "")
            { }
            else
            {
                string sql = "delete from helpdesk_lists   where id in(" + id + ")";
                DBHelper.Instance.ExeNonquery(sql);
                HelpdeskHelper.InsertLog(LogType.TicketDeleted, _username + LogTip.TicketDeletedTitle + id, "");
                Session["myticket"] = null;
                this.Bind();
            }
        }
        /// <summary>
        /// Builds a comma-separated id list from the checked CheckBox1 inputs among the rows bound
        /// on the current page. Values that don't parse as long are skipped, so the list holds only
        /// numbers and commas. With rows 12 and 15 checked it returns "12,15"; with none checked it
        /// returns "", which every caller treats as "do nothing".
        /// </summary>
        public string GetIds()
        {
            string id = "";
            for (int i = 0; i < lv_lists.Items.Count; i++)
            {
                ListViewDataItem lvdi = (ListViewDataItem)lv_lists.Items[i];
                HtmlInputCheckBox checkbox = (HtmlInputCheckBox)lvdi.FindControl("CheckBox1");
                long ticketId;
                if (checkbox.Checked && long.TryParse(checkbox.Value, out ticketId))
                {
                    id += ticketId + ",";
                }
            }
            if (id.StartsWith(","))
            {
                id = id.Substring(1, id.Length - 1);
            }
            if (id.EndsWith(","))
            {
                id = id.Substring(0, id.Length - 1);
            }
            return id;
        }

        /// <summary>
        /// Writes the status chosen in ddl_status onto all checked tickets, along with the
        /// handler's name, id and time, then logs the change and rebinds.
        /// </summary>
        protected void btn_status_Click(object sender, EventArgs e)
        {

            string id = GetIds();
            string pra = this.ddl_status.SelectedItem.Value;
            if (id == "")
            { }
            else
            {
                string sql = "";
                sql = " update helpdesk_lists set  status='" + pra.Replace("'", "''") + "',   handleby='" + _username.Replace("'", "''") + "', handleid=" + _uid + ", handledate=getdate()   where id in(" + id + ")";
                DBHelper.Instance.ExeNonquery(sql);
                HelpdeskHelper.InsertLog(LogType.TicketPriorityChanged, _username + LogTip.TicketPriorityChangedTitle + id + " 的优先级为" + pra + "", "");
                Session["myticket"] = null;
                this.Bind();
            }
        }

        /// <summary>
        /// Assigns all checked tickets to the user chosen in ddl_assign. It records each assignment
        /// in both helpdesk_iassign and helpdesk_assigntome, then sets assignuid on the tickets.
        /// </summary>
        protected void btn_assign_Click(object sender, EventArgs e)
        {
            string ids = GetIds();
            string touid = this.ddl_assign.SelectedItem.Value;
            string tousername = this.ddl_assign.SelectedItem.Text;
            int fromuid = _uid;
            string fromusername = _username;
            if (ids == "")
            { }
            else
            {
                string strsql = "";
                string[] id = ids.Split(',');
                foreach (string tid in id)
                {
                    if (tid != "")
                    {
                        // The inserts and the final update are collected into one text and sent in
                        // a single ExeNonquery call.
                        strsql += " insert into helpdesk_iassign (tid,fromuid, fromusername, touid, tousername) values(" + tid + "," + fromuid + ",'" + fromusername.Replace("'", "''") + "', " + touid + ",'" + tousername.Replace("'", "''") + "' ) ;";
                        strsql += " insert into helpdesk_assigntome (tid,fromuid, fromusername, touid, tousername) values(" + tid + "," + fromuid + ",'" + fromusername.Replace("'", "''") + "', " + touid + ",'" + tousername.Replace("'", "''") + "' ) ;";
                    }
                }
                // 3、指派了。必须建立一个关系。iassign  

                if (strsql != "")
                {
                    // The update is appended only when at least one insert was built, so an id
                    // list with no usable part sends nothing.
                    strsql = strsql + " update helpdesk_lists set assignuid=" + touid + "   where id in(" + ids + ")";
                    DBHelper.Instance.ExeNonquery(strsql);
                }
                Session["myticketiassign"] = null;
                Session["myticket"] = null;
                this.Bind();
                #region
                // Mail goes out only when the issendmail setting is "1" and the assignee's stored
                // email is non-empty. The body links to the full URL of this list page.
                if (Helper.GetWebconfig("issendmail") == "1")
                {
                    string url = HelpdeskHelper.GetFullUrl("helpdesk/Dashboard_.aspx");
                    string title = _username + "指派您处理ID为" + ids + " 的Ticket(s);";
                    string content = DBHelper.Instance.ExeScalar("select email from users_users where uid=" + touid).ToString();
                    if (content != "")
                    { Helper.Sendmail(content, title, title + "具体请访问<a href=" + url + ">" + url + "</a>"); }
                }
                #endregion

            }

        }
    }
}
