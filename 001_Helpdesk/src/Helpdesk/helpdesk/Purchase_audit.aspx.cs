/*
 * Shows one purchase request, chosen by sid, with its applicant, reason, current audit state and
 * item rows. While the request is still waiting, it lets the auditor pass or deny it. Either
 * choice records the decision and the auditor, writes a log line and moves on to the result page.
 */
using System;
using System.Data;
using System.Web;
using Purchase.BLL;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 审核一张采购申请单: 通过或拒绝, 然后去发结果通知
    /// </summary>
    public partial class Purchase_audit : Auditbasepage
    {
        public int sid = 0;

        protected void Page_Load(object sender, EventArgs e)
        {
            CheckRight();
            // A missing or non-numeric sid leaves 0, and the lookup below then finds no row and
            // sends the user back to the auditing list.
            int.TryParse(Request.QueryString["sid"], out sid);
            if (!Page.IsPostBack)
            {
                // Table 0 holds the request header and table 1 its item rows, as used below.
                DataSet ds = ProductHelper.GetSessionListById(sid);
                if (ds.Tables[0].Rows.Count == 0)
                {
                    Helper.Result(this, "申请单不存在", "Purchase_auditinglist.aspx");
                    return;
                }
                DataRow dr = ds.Tables[0].Rows[0];
                // The reason is free text typed on the apply page, so the whole line is
                // HTML-encoded before it goes into the label.
                lbl_info.Text = HttpUtility.HtmlEncode(dr["appusername"] + " (" + dr["appdept"] + "): " + dr["reason"]);
                lbl_status.Text = PurchaseHelper.FormatAudit(dr["auditstatus"].ToString());
                // The stored status is compared as text with the waiting value's integer string.
                // Only a waiting request shows the two buttons, so a request that has been decided
                // cannot be decided again from this page.
                bool waiting = dr["auditstatus"].ToString() == ((int)AuditStatus.Wait).ToString();
                btn_pass.Visible = btn_deny.Visible = waiting;
                gv_details.DataSource = ds.Tables[1];
                gv_details.DataBind();
            }
        }

        private void Audit(AuditStatus status)
        {
            ProductHelper.UpdateAuditStatus(sid, UserHelper.GetUserId, UserHelper.GetUserName, status);
            HelpdeskHelper.InsertLog(LogType.Purchase, "采购审核" + sid, UserHelper.GetUserName + (status == AuditStatus.Pass ? "通过了" : "拒绝了") + "采购申请" + sid);
            // Redirect ends the request, so the update and the log line must come before it.
            Response.Redirect("Purchase_auditingresult.aspx?sid=" + sid);
        }

        protected void btn_pass_Click(object sender, EventArgs e)
        {
            Audit(AuditStatus.Pass);
        }

        protected void btn_deny_Click(object sender, EventArgs e)
        {
            Audit(AuditStatus.Deny);
        }
    }
}
