/*
 * Renders a helpdesk ticket form that creates a new ticket, or edits the one whose id is in the
 * query string. Page_Load picks the mode from that id. On the first load it fills the department
 * menu and the dropdowns. In edit mode it then copies the stored ticket into the controls; in
 * create mode it prefills the requester's contact details and machine data from the request, a
 * helpdesk_pc lookup and a remote WMI query. The three category dropdowns cascade, each rebound
 * from the selection above it. Button1_Click reads every control back, inserts or updates the
 * ticket, optionally mails the people involved, then shows a result.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Management;
using System.Web.Configuration;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.IO;
namespace Helpdesk.Helpdesk
{
    public partial class Ticket_new : System.Web.UI.Page
    {

       
        /// <summary>
        /// Zero until parsed from the query string; in create mode it is replaced by the id
        /// InsertTicket returns, so the mail link and subject name the new ticket.
        /// </summary>
        public int id = 0;
        /// <summary>
        /// Recomputed on every request, postbacks included, because Button1_Click relies on it to
        /// choose between update and insert.
        /// </summary>
        public bool isedit = false;
        /// <summary>
        /// Runs on every request: id and isedit are set each time, but controls are only populated
        /// on the first load and keep their values through postbacks.
        /// </summary>
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request.QueryString["id"] == null)
            {
                isedit = false;
            }
            else
            {
                // Int32.Parse throws on a non-numeric id, so a malformed id fails the request
                // rather than falling back to create mode.
                id = Int32.Parse(Request.QueryString["id"]);
                isedit = true;
            }
            if (!this.Page.IsPostBack)
            {
                // Each department name, ordered by orderid, becomes a DIV whose id counts up from
                // zero, so the third row gets id dept2; names are HTML-encoded before insertion.
                DataSet ds = DBHelper.Instance.ExeDataSet(" select catname from users_dept order by orderid asc");
                int index = 0;
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    lb_dept.Text+="     <DIV class=menuItem id=dept"+index+">" + HttpUtility.HtmlEncode(dr["catname"].ToString()) + "</DIV>";
                    index++;
                }
                global::Helpdesk.BLL.HelpdeskStatus.FillDropdown(ddl_priority, global::Helpdesk.BLL.HelpdeskConst.Priority);
                global::Helpdesk.BLL.HelpdeskStatus.FillDropdown(ddl_status, global::Helpdesk.BLL.HelpdeskConst.Status);
                try
                {
                    // Throws when the list has fewer than two items; the empty catch then keeps
                    // the default selection.
                    ddl_priority.SelectedIndex = 1;
                }
                catch { }
                if (isedit)
                {
                    RestoreTicket(id);
                }
                else
                {
                    BindCategory();
                    BindCategory2();
                    BindCategory3();

                    // Status stays fixed for new tickets; RestoreTicket re-enables it for edits.
                    ddl_status.Enabled = false;
                    try
                    {
                        // FindByValue returns null when no item has this value, so setting
                        // Selected throws and the catch keeps the earlier selection.
                        ddl_priority.Items.FindByValue("7").Selected = true;
                    }
                    catch { }
                    // Order matters: GetPcInfo fills the board fields from the database,
                    // SystemCheck then sets pcname, and GetBoardInfo queries the machine named
                    // there, overwriting the board fields whenever WMI returns rows.
                    InitUser();
                    GetPcInfo();
                    SystemCheck();
                    GetBoardInfo();
                }
            }

        }
        public void InitUser()
        {
            // Leaves the contact fields unchanged when the current user id has no row.
            DataTable dt = UsersHelper.GetUserInfoById(UserHelper.GetUserId);
            if (dt.Rows.Count > 0)
            {
                DataRow dr = dt.Rows[0];
                this.txt_contactdept.Text = dr["department"].ToString();
                this.txt_contacttel.Text = dr["tel"].ToString();
                this.txt_contactname.Text = dr["displayname"].ToString();
                this.txt_contactemail.Text = dr["email"].ToString();
            }

        }
        public void BindCategory()
        {
            global::Helpdesk.BLL.CategoryHelper.BindCategory1(this.ddl_category1);

        }
        public void BindCategory2()
        {

            // Rebinds level 2 from whatever level 1 currently has selected.
            global::Helpdesk.BLL.CategoryHelper.BindSubCategory(this.ddl_category1, this.ddl_category2);

        }
        public void BindCategory3()
        {
            global::Helpdesk.BLL.CategoryHelper.BindSubCategory(this.ddl_category2, this.ddl_category3);
        }

        protected void ddl_category1_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Level 3 is rebound after level 2 so it follows level 2's new selection rather than
            // the old one.
            BindCategory2();
            BindCategory3();
        }
        protected void ddl_category2_SelectedIndexChanged(object sender, EventArgs e)
        {
            BindCategory3();
        }
        #region 自动获取Mac地址\IP\计算机名\系统相关参数
        public void SystemCheck()
        {
            this.os.Text = Request.Browser.Platform;
            this.ip.Text = Request.UserHostAddress;
            // Reverse-resolves the client address; the full host name is kept here, unlike
            // GetPcInfo, which trims it to the first label.
            this.pcname.Text = System.Net.Dns.Resolve(Request.UserHostAddress).HostName;
            this.ie.Text = Request.Browser.Browser + Request.Browser.Version;
            // Win32 is reported by the browser capabilities, not measured on the machine.
            this.bit32.Text = Request.Browser.Win32 ? "是" : "否";
            // Records the name of the logged-in user who filled in the form.
            usercheck.Text = UserHelper.GetUserName;
        }
        public void GetBoardInfo()
        {
            try // the remote WMI read is Windows-only: without it the board fields stay empty
            {
            ConnectionOptions Conn = new ConnectionOptions();

            // Connects to the root\cimv2 namespace on the host named in pcname, so SystemCheck
            // must have run first.
            ManagementScope Scope = new ManagementScope("\\\\" + this.pcname.Text + "\\root\\cimv2", Conn);
            ObjectQuery Query = new ObjectQuery("SELECT * FROM Win32_Baseboard");
            ManagementObjectSearcher Searcher = new ManagementObjectSearcher(Scope, Query);

            foreach (ManagementObject WmiObject in Searcher.Get())
            {
                // Manufacturer and model are joined with nothing between them; with several
                // baseboard rows, the last one wins.
                this.txt_mainboardmanufacturer.Text= WmiObject["Manufacturer"]+""+WmiObject["Model"];
                this.txt_mainboardserialno.Text = WmiObject["SerialNumber"].ToString();
            }
            }
            catch (Exception) { }
        }
     
        /// <summary>
        /// 根据计算机名自动填写machine信息
        /// </summary>
        public void GetPcInfo()
        {
            // A name such as ws12.example.local is cut to ws12 below, because helpdesk_pc is
            // searched by short machine name.
            string strPcname = System.Net.Dns.Resolve(Request.UserHostAddress).HostName;
            if (strPcname == "")
            {
                return;
            }
            else
            {
                if (strPcname.Contains("."))
                {
                    strPcname = strPcname.Split('.')[0];
                }
            }

            // Single quotes in the name are doubled so the name stays inside the SQL string
            // literal.
            SqlDataReader rd = DBHelper.Instance.ExeDataReader(" select  assettag,mainboardserialno,mainboardmanufacture,serial from helpdesk_pc where pcname='" + strPcname.Replace("'", "''") + "'  ");
            rd.Read();
            // The return of Read is ignored; HasRows decides, and a match fills the fields from
            // the first row only.
            if (rd.HasRows)
            {
                this.assettag.Text = rd["assettag"].ToString();
                this.serial.Text = rd["serial"].ToString();
                this.txt_mainboardserialno.Text = rd["mainboardserialno"].ToString();
                this.txt_mainboardmanufacturer.Text = rd["mainboardmanufacture"].ToString();
            }
            rd.Close();
        }
        #endregion



        protected void Button1_Click(object sender, EventArgs e)
        {
            // Response.Redirect ends the response, so a user who neither owns the ticket nor holds
            // a supporter role never reaches the update below.
            if (isedit)
            {
                DataSet ticket = global::Helpdesk.BLL.TicketsHelper.GetTicketByid(id);
                if (ticket.Tables[0].Rows.Count > 0)
                {
                    int ticketuid = int.Parse(ticket.Tables[0].Rows[0]["uid"].ToString());
                    if (ticketuid != UserHelper.GetUserId)
                    {
                        if (!UserHelper.IsInAnyRoles(global::Helpdesk.BLL.HelpdeskConst.Supporter))
                        {
                            Response.Redirect("deny.aspx");
                        }
                    }
                }
            }
            int category1_id = 0;
            string category1_name = "";
            int category2_id = 0;
            string category2_name = "";
            int category3_id = 0;
            string category3_name = "";
            string title = "";
            string priority = "";
            string status = "";
            string description = "";
            string contactname = txt_contactname.Text;
            string contactemail = txt_contactemail.Text;
            string contactdept = txt_contactdept.Text;
            string contacttel = txt_contacttel.Text;

            string assettag = "";
            string serial = "";
            string os = "";
            string pcname = "";
            string ip = "";
            string bit32 = "";
            string usercheck = "";
            string ie = "";
            string mainboardserialno = "";
            string mainboardmanufacturer = "";

            // The requester is always the logged-in user, even when the contact fields name
            // someone else.
            int applySelectUserId = UserHelper.GetUserId;
            string applySelectUserName = UserHelper.GetUserName;
            object email = DBHelper.Instance.ExeScalar(" select email from users_users where uid=" + applySelectUserId);
            // A missing or NULL email becomes an empty string, so the later ToString and
            // concatenation need no null checks.
            if (email == null || email == DBNull.Value)
            {
                email = "";
            }
            // Each category dropdown must have a selected item whose value is numeric, or parsing
            // fails before anything is saved.
            category1_id = Int32.Parse(ddl_category1.SelectedItem.Value);
            category1_name = ddl_category1.SelectedItem.Text;
            category2_id = Int32.Parse(this.ddl_category2.SelectedItem.Value);
            category2_name = ddl_category2.SelectedItem.Text;
            category3_id = Int32.Parse(ddl_category3.SelectedItem.Value);
            category3_name = ddl_category3.SelectedItem.Text;
            title = this.txt_title.Text;
            // Priority and status are stored by display text, which is how RestoreTicket selects
            // them again with FindByText.
            priority = ddl_priority.SelectedItem.Text;
            status = ddl_status.SelectedItem.Text;
            description = txt_contents.Text;

            assettag = this.assettag.Text;
            serial = this.serial.Text;
            os = this.os.Text;
            pcname = this.pcname.Text;
            ip = this.ip.Text;
            bit32 = this.bit32.Text;
            usercheck = this.usercheck.Text;
            ie = this.ie.Text;
            mainboardmanufacturer = txt_mainboardmanufacturer.Text;
            mainboardserialno = txt_mainboardserialno.Text;
            if (isedit)
            {
                global::Helpdesk.BLL.TicketsHelper.UpdateTicket(category1_id, category1_name, category2_id, category2_name, category3_id, category3_name, title, priority, status, description, contactname, contactdept, contacttel, contactemail, assettag, serial, os, pcname, ip, bit32, usercheck, ie, mainboardserialno, mainboardmanufacturer, id);
            }
            else
            {
                id = global::Helpdesk.BLL.TicketsHelper.InsertTicket(category1_id, category1_name, category2_id, category2_name, category3_id, category3_name, title, priority, status, description, contactname, contactdept, contacttel, contactemail, assettag, serial, os, pcname, ip, bit32, usercheck, ie, mainboardserialno, mainboardmanufacturer, applySelectUserId, applySelectUserName,email.ToString());
            }
            // Mail is sent only when the issendmail setting is exactly "1".
            if (Helper.GetWebconfig("issendmail") == "1")
            {
                string mailaddress = "";
                // Finds users whose uid appears in the level-2 category's uids list: uid 5 matches
                // ';5;' in ';3;5;12;' but not in ';15;', so the list must start and end with ';'.
                string strCmd = @"
select  email from users_users c Cross Apply
(
   select uids from helphesk_categories  where  id=" + category2_id + @" 
)  tmp 
  where charindex(';' + cast(c.uid AS nvarchar(10)) + ';', tmp.uids) > 0
";

                SqlDataReader rd1 = DBHelper.Instance.ExeDataReader(strCmd);
                while (rd1.Read())
                {
                    // Users with an empty email add nothing.
                    if (rd1["email"].ToString() != "")
                    {
                        mailaddress = mailaddress + rd1["email"].ToString() + ";";
                    }
                }



                // Extra separators are harmless because empty entries are dropped below.
                mailaddress += ";" + txt_contactemail.Text+";";
                mailaddress = mailaddress + ";" + email + ";";
                //添加全局通知邮件地址
                if (System.Web.Configuration.WebConfigurationManager.AppSettings["alwaysentto"] != null)
                {
                    mailaddress += System.Web.Configuration.WebConfigurationManager.AppSettings["alwaysentto"];

                }
                //过滤空的邮件地址
                string tomailaddress = "";
                // Splits on ';', drops the empty pieces and rejoins them, so 'a@x;;;b@y;' becomes
                // 'a@x;b@y;'; duplicate addresses are kept.
                string[] maillist = mailaddress.Split(';');
                foreach (string mail in maillist)
                {
                    if (mail != "")
                    {
                        tomailaddress = tomailaddress + mail + ";";
                    }
                }
                mailaddress = tomailaddress;
                // Mail goes out only when at least one address survives the filter.
                if (mailaddress != "" && mailaddress != ";")
                {
                    string fullurl = global::Helpdesk.BLL.HelpdeskHelper.GetFullUrl( "helpdesk/ticket_view.aspx?id=" + id);
                    #region 发送通知邮件
                    try
                    {
                        // The template path is relative to this page's folder; each $name$
                        // placeholder is replaced at every occurrence with the value as it stands.
                        string template = System.IO.File.ReadAllText(Server.MapPath("../template/Mailtemplate_new.htm"));
                        template = template.Replace("$url$", fullurl);
                        template = template.Replace("$id$", id.ToString());
                        template = template.Replace("$displayname$", contactname);
                        template = template.Replace("$deptname$", contactdept);
                        template = template.Replace("$tel$", contacttel);
                        template = template.Replace("$email$", contactemail);
                        template = template.Replace("$apploginname$", applySelectUserName);
                        template = template.Replace("$priority$", priority);
                        template = template.Replace("$title$", title);
                        template = template.Replace("$class$", category1_name + " " + category2_name + " " + category3_name);
                        // The submit time is formatted by the current culture.
                        template = template.Replace("$submitdate$", DateTime.Now + "");
                        template = template.Replace("$contents$", description);
                        if (isedit)
                        {
                            Helper.Sendmail(mailaddress, "[update]" + applySelectUserName + "更新了ID为" + id + " 的Ticket:" + title, template);
                        }
                        else
                        {
                            Helper.Sendmail(mailaddress, "[new]" + applySelectUserName + "添加了ID为" + id + " 的Ticket:" + txt_title.Text, template);
                        }

                    }
                    catch (Exception)
                    {
                        // The catch covers both reading the template and sending, and execution
                        // then continues to the final result call below.
                        Helper.Result(this, "提交成功，但是发送邮件失败");
                    }
                    #endregion
                }
            }
                // Runs whether or not mail was sent, and passes Ticket_my.aspx with the message.
                Helper.Result(this, "提交成功", "Ticket_my.aspx");
    }

        /// <summary>
        /// 返回指定要修改的Ticket记录
        /// </summary>
        /// <param name="id"></param>
        public void RestoreTicket(int id)
        {
            // Loads the stored ticket; when no row exists, the controls keep the values Page_Load
            // already set.
            DataSet ds = global::Helpdesk.BLL.TicketsHelper.GetTicketByid(id);
            if (ds.Tables[0].Rows.Count > 0)
            {
                DataRow dr = ds.Tables[0].Rows[0];
                this.txt_title.Text = dr["title"].ToString();
                this.txt_contents.Text = dr["contents"].ToString();
                this.assettag.Text = dr["assettag"].ToString();

                int ticketuid = int.Parse(dr["uid"].ToString());
                // Same ownership rule as Button1_Click; the redirect ends the response before the
                // remaining fields are filled.
                if(ticketuid != UserHelper.GetUserId)
                {
                    if(!UserHelper.IsInAnyRoles(global::Helpdesk.BLL.HelpdeskConst.Supporter))
                    {
                        Response.Redirect("deny.aspx");
                    }
                }

                serial.Text = dr["serial"].ToString();
                os.Text = dr["os"].ToString();
                pcname.Text = dr["pcname"].ToString();
                ip.Text = dr["ip"].ToString();
                bit32.Text = dr["bit32"].ToString();
                this.usercheck.Text = dr["usercheck"].ToString();
                ie.Text = dr["ie"].ToString();
                // Clears the selections, including the priority default Page_Load set, so the
                // FindBy calls below leave exactly one item selected in each list.
                ddl_category1.SelectedIndex = -1;
                ddl_category2.SelectedIndex = -1;
                ddl_category3.SelectedIndex = -1;
                ddl_priority.SelectedIndex = -1;
                ddl_status.SelectedIndex = -1;
                ddl_status.Enabled = true;

                txt_contacttel.Text = dr["contacttel"].ToString();
                txt_contactemail.Text = dr["contactemail"].ToString();
                txt_contactdept.Text = dr["contactdept"].ToString();
                txt_contactname.Text = dr["contactname"].ToString();
                txt_mainboardmanufacturer.Text = dr["mainboardmanufacturer"].ToString();
                txt_mainboardserialno.Text = dr["mainboardserialno"].ToString();

                // Each level is bound, then given its stored selection, before the next level is
                // bound from it; otherwise level 2 and level 3 would list the children of the
                // wrong parent.
                BindCategory();
                try
                {
                    ddl_category1.Items.FindByValue(dr["category1id"].ToString()).Selected = true;
                }
                catch { }
                BindCategory2();
                try
                {
                    ddl_category2.Items.FindByValue(dr["category2id"].ToString()).Selected = true;

                }
                catch { }
                BindCategory3();

                ddl_category3.Items.FindByValue(dr["category3id"].ToString()).Selected = true;

                try
                {
                    // Matched by text, the form in which Button1_Click stores priority and status;
                    // an unknown text leaves nothing selected.
                    ddl_priority.Items.FindByText(dr["priority"].ToString()).Selected = true;

                }
                catch { }
              
                try
                {
                    ddl_status.Items.FindByText(dr["status"].ToString()).Selected = true;
                    
                }
                catch { }
              // A closed ticket keeps the form visible but disables and relabels the submit
              // button.
              if (dr["isclose"].ToString() == "1")
              {
                  this.Button1.Enabled = false;
                  Button1.Text = "问题已关闭"; 
              }

            }

        }

    }
}
