/*
 * Shows one ticket on the mobile site. Page_Load takes the id from the query string and the
 * viewer's support flag. Restore then loads the ticket and redirects viewers who neither created
 * it nor have support rights. It fills labels with the category path, dates, priority, status,
 * contact details, handling info and the newest reply. The public fields title, contactemail and
 * ticketUid are set for the markup to read.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using helpdesk.BLL;
using System.Data.SqlClient;

namespace helpdesk.m
{
    public partial class Ticket_View : System.Web.UI.Page
    {
        public int id = 0;
        public int uid = 0;
        public string username = "";
        private bool issupport = false;
        protected System.Web.UI.WebControls.Label lbl_id;
        protected System.Web.UI.WebControls.Label lbl_cat;
        protected System.Web.UI.WebControls.Label lbl_title;
        protected System.Web.UI.WebControls.Label lbl_contents;
        protected System.Web.UI.WebControls.Label lbl_priority;
        protected System.Web.UI.WebControls.Label lbl_status;
        protected System.Web.UI.WebControls.Label lbl_isclose;
        protected System.Web.UI.WebControls.Label lbl_createdate;
        protected System.Web.UI.WebControls.Label lbl_contactname;
        protected System.Web.UI.WebControls.Label lbl_contacttel;
        protected System.Web.UI.WebControls.Label lbl_contactdept;
        protected System.Web.UI.WebControls.Label lbl_contactemail;
        protected System.Web.UI.WebControls.Label method;
        protected System.Web.UI.WebControls.Label hour;
        protected System.Web.UI.WebControls.Label handleby;
        protected System.Web.UI.WebControls.Label handledate;
        protected System.Web.UI.WebControls.Label lbl_replycnt;
        public string title = "";
        public string contactemail = "";
        public string ticketUid = "0";


        protected void Page_Load(object sender, EventArgs e)
        {
            this.uid = UserHelper.GetUserId;
            this.username = UserHelper.GetUserName;


            if (Request.QueryString["id"] != null)
            {
                // Int32.Parse throws on a non-numeric id; with no id at all the page goes on with
                // id 0 and issupport false.
                id = Int32.Parse(Request.QueryString["id"]);
                issupport = R.IsSupport;
            }
            if (!this.Page.IsPostBack)
            {
                Restore();
            }
        }



        public void Restore()
        {
            var tds = Helpdesk.BLL.TicketsHelper.GetTicketByid(id);
            this.lbl_id.Text = id.ToString();
            // A missing ticket leaves only the id label filled.
            if (tds.Tables[0].Rows.Count <= 0) { return; };
            var row = tds.Tables[0].Rows[0];
            ticketUid = row["uid"].ToString();
            int uidx = int.Parse(row["uid"].ToString());
            // Access rule: the ticket's uid must equal the signed-in user's id unless issupport is
            // true.
            if (uidx != uid)
            {
                if (issupport == false)
                {
                    Response.Redirect("../deny.aspx");
                }
            }
            lbl_cat.Text = row["category1name"].ToString() + "/" + row["category2name"].ToString() + "/" + row["category3name"].ToString();
            lbl_createdate.Text = DateTime.Parse(row["createdate"].ToString()).ToString("yyyy-MM-dd HH:mm:ss");
            this.lbl_priority.Text = "<span>" + row["priority"].ToString() + "</span>";
            this.lbl_status.Text = "<span >" + row["status"].ToString() + "</span>";
            this.lbl_isclose.Text = row["isclose"].ToString() == "1" ? "<font color=green>是</font>" : " <font color=red>否</font>";
            // Free-text fields are HTML-encoded before going into label markup, while title and
            // contact email are also URL-encoded into public fields meant for building links.
            this.lbl_title.Text = Server.HtmlEncode(row["title"].ToString());
            title = Server.UrlEncode(row["title"].ToString());
            contactemail = Server.UrlEncode(row["contactemail"].ToString());
            this.lbl_contents.Text = Server.HtmlEncode(row["contents"].ToString());
            lbl_contactdept.Text = Server.HtmlEncode(row["contactdept"].ToString());
            lbl_contactemail.Text = Server.HtmlEncode(row["contactemail"].ToString());
            // The phone number appears twice, as the tel: link target and as its visible text,
            // HTML-encoded in both places.
            lbl_contacttel.Text = "<a href='tel:"+Server.HtmlEncode(row["contacttel"].ToString())+"'>"+Server.HtmlEncode(row["contacttel"].ToString())+"</a>";
            lbl_contactname.Text = Server.HtmlEncode(row["contactname"].ToString());
            method.Text = row["method"].ToString();
            // An empty hour leaves the label blank. Otherwise "#.#" keeps at most one decimal,
            // e.g. 1.5 gives "1.5小时", and 0 gives just "小时" because "#" drops a zero.
            if (row["hour"].ToString() == "")
            {
            }
            else
            {
                hour.Text = float.Parse(row["hour"].ToString()).ToString("#.#") + "小时";
            }
            handleby.Text = row["handleby"].ToString();
            // An empty or unparsable handle date makes DateTime.Parse throw; the catch leaves the
            // label blank.
            try
            {
                handledate.Text = DateTime.Parse(row["handledate"].ToString()).ToString("yyyy-MM-dd HH:mm");
            }
            catch { }
            // The reply with the highest id is taken as the latest; a ticket with no replies
            // yields null and an empty label.
            var replycontent = DBHelper.Instance.ExeScalar("select top 1 contents from  helplist_reply where ticketid=" + id.ToString() + " order by id desc");
            lbl_replycnt.Text = Server.HtmlEncode(replycontent?.ToString() ?? "");
        }
    }
}
