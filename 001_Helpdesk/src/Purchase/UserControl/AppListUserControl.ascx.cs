/*
 * Lists the current user's purchase applications and lets a row be cancelled. PreRender reads the
 * user id and binds on the first request only. ItemDataBound turns the process and audit codes
 * into display text and picks which name to show. ItemCommand handles "del" by checking the stored
 * audit status before cancelling.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Purchase.BLL;
namespace Purchase.UserControl
{
    public class AppListUserControl : System.Web.UI.UserControl
    {
        protected ListView lv_lists;
        protected DataPager DataPager1;

        public int uid = 0;
        protected void Page_Load(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// uid is read here in PreRender, which runs after Page_Load, so the Bind call below never
        /// sees the default 0.
        /// </summary>
        protected void Page_PreRender(object sender, EventArgs e)
        {
            uid = UserHelper.GetUserId;
            if (!Page.IsPostBack)
            {
                Bind();
            }

        }
        public  void Bind()
        {
            lv_lists.DataSource = ProductHelper.GetSessionList(uid);
            lv_lists.DataBind();
        }

        protected void lv_lists_ItemDataBound(object sender, ListViewItemEventArgs e)
        {
            if (e.Item.ItemType == ListViewItemType.DataItem)
            {
                ListViewDataItem dataItem = (ListViewDataItem)e.Item;
                DataRowView record = (DataRowView)dataItem.DataItem;
                Label lb_username = e.Item.FindControl("lb_useritname") as Label;
                Label lbl_process = e.Item.FindControl("lbl_process") as Label;
                Label lbl_auditstatus = e.Item.FindControl("lbl_auditstatus") as Label;
                
                string currentstep = record.Row["process"].ToString();
                string auditstatus = record["auditstatus"].ToString();
                // The audit label is forced visible on every data row before its text is set.
                lbl_auditstatus.Visible = true;
                
                    
                   
                
                lbl_process.Text = PurchaseHelper.GetProcess(record["process"].ToString());
                lbl_auditstatus.Text = PurchaseHelper.FormatAudit(record["auditstatus"].ToString());
                {
                    // An isthesame value of "1" shows appusername; any other value, including
                    // empty, shows useritname.
                    if (record.Row["isthesame"].ToString() == "1")
                    {
                        lb_username.Text = record.Row["appusername"].ToString();
                    }
                    else
                    {
                        lb_username.Text = record.Row["useritname"].ToString();
                    }
                }
            }
        }

        protected void lv_lists_ItemCommand(object sender, ListViewCommandEventArgs e)
        {
           
            if (e.CommandName.ToLower() == "del")
            {
                // An audit status of 1 or -1 blocks the cancel with a message. Any other value,
                // including an empty one, lets it go ahead.
                string auditstatus = DBHelper.Instance.ExeScalar(" select auditstatus from purchase_session_lists where id=" + e.CommandArgument.ToString()).ToString();
                if (auditstatus == "1" || auditstatus == "-1")
                {
                    Helper.Result(this.Page, "该记录已经被管理员审核，无法进行取消操作");
                }
                else
                {
                    // Power users cancel with AdminCancel and everyone else with UserCancel. The
                    // log entry is written before CancelSession runs, and the list is rebound
                    // afterwards.
                    ApplyingStatus operate = ApplyingStatus.UserCancel;
                    uid = UserHelper.GetUserId;
                    if (Helpdesk.BLL.HelpdeskHelper.IsPowerUser)
                    {
                        operate = ApplyingStatus.AdminCancel;
                    }
                    Helpdesk.BLL.HelpdeskHelper.InsertLog(Helpdesk.BLL.LogType.Purchase, Helpdesk.BLL.LogTip.PurchaseCancelTipTitle + e.CommandArgument.ToString(), UserHelper.GetUserName + Helpdesk.BLL.LogTip.PurchaseCancelTipContent);
                    ProductHelper.CancelSession(int.Parse(e.CommandArgument.ToString()), operate); Bind();
                }
            
            }
        }
    }
}
