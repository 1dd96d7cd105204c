/*
 * Approves surveys from the grid: the approve command marks the chosen survey public and rebinds
 * the grid to show the change.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI.WebControls;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 调查审批与管理 (surverys_ 的节点): 全部调查, 各自的题目 (step2) 与结果; 审批后 (ispublic=1) 用户可以投票 (survery_my)
    /// </summary>
    public class survery_mgr : System.Web.UI.Page
    {
        protected GridView GridView1;

        protected void GridView1_RowCommand(object sender, GridViewCommandEventArgs e)
        {
            // Any other command name does nothing. The row id comes from CommandArgument, and
            // int.Parse throws if it is not a number.
            if (e.CommandName == "approve")
            {
                DBHelper.Instance.ExeNonquery("update survery_defineactive set ispublic=1 where id=@id", new SqlParameter("@id", int.Parse(e.CommandArgument.ToString())));
                GridView1.DataBind();
            }
        }
    }
}
