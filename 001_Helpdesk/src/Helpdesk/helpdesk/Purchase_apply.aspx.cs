/*
 * Lets a signed-in user file a purchase request. On first load it fills the category list and
 * pre-fills the applicant's name, department, phone and email from the user's record. On submit it
 * validates the input, writes the request header, then one item row tied to the header's id, then
 * a log line.
 */
using System;
using System.Data;
using System.Web.UI.WebControls;
using Purchase.BLL;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 采购申请: 申请单 (purchase_session_lists) 与一行物品 (purchase_sessiondetails), 待审核
    /// </summary>
    public partial class Purchase_apply : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // A user id of zero or less is treated as not signed in, and Redirect ends the
            // response before the rest of the method runs.
            if (UserHelper.GetUserId <= 0)
            {
                Response.Redirect("../login.aspx");
            }
            if (!Page.IsPostBack)
            {
                ddl_catname.DataSource = PurchaseHelper.GetPurchaseBigClass();
                ddl_catname.DataBind();
                // If the user has no record, the applicant fields stay empty and the user types
                // them in.
                DataTable dt = UsersHelper.GetUserInfoById(UserHelper.GetUserId);
                if (dt.Rows.Count > 0)
                {
                    txt_appusername.Text = dt.Rows[0]["displayname"].ToString();
                    txt_appdept.Text = dt.Rows[0]["department"].ToString();
                    txt_apptel.Text = dt.Rows[0]["tel"].ToString();
                    txt_appemail.Text = dt.Rows[0]["email"].ToString();
                }
            }
        }

        protected void btn_submit_Click(object sender, EventArgs e)
        {
            // IsValid reflects the required-field validators on reason and product name, so those
            // rules also hold when script validation is skipped on the client.
            if (!Page.IsValid)
            {
                return;
            }
            int number;
            // For example "3" passes, while "0", "-1", "2.5", an empty box or a number beyond int
            // range all show the message.
            if (!int.TryParse(txt_number.Text, out number) || number <= 0)
            {
                Helper.Result(this, "数量必须是正整数");
                return;
            }
            int uid = UserHelper.GetUserId;
            string username = UserHelper.GetUserName;
            // The header is written first because the item row needs its id; an id of zero or less
            // counts as failure, and nothing more is written.
            int sid = ProductHelper.AddSessionList(txt_appusername.Text, txt_appdept.Text, txt_apptel.Text, txt_appemail.Text,
                txt_appusername.Text, txt_appemail.Text, txt_appdept.Text, 1, txt_reason.Text, uid, username, ProcessStatus.applying, AuditStatus.Wait);
            if (sid <= 0)
            {
                Helper.Result(this, "提交失败");
                return;
            }
            // Each submission stores exactly one item row under the new request id.
            ProductHelper.AddSessionDetail(ddl_catname.SelectedValue, txt_productname.Text, number, txt_intro.Text, sid, uid, username);
            // The log title carries the request id, so each request's log entries can be found by
            // it.
            HelpdeskHelper.InsertLog(LogType.Purchase, "采购申请" + sid, username + "提交了采购申请");
            Helper.Result(this, "提交成功, 申请单号 " + sid, "Purchase_search.aspx");
        }
    }
}
