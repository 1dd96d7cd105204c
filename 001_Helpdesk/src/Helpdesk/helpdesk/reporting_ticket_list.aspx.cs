/*
 * Lists every ticket created from st to et in a grid, newest id first.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI.WebControls;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 某段时间 (st 至 et) 提交的问题
    /// </summary>
    public class reporting_ticket_list : System.Web.UI.Page
    {
        protected GridView gv_list;

        protected void Page_Load(object sender, EventArgs e)
        {
            // et is moved one day on and compared with <, so a ticket from any hour of the et day
            // still counts. A missing or unparsable st or et makes DateTime.Parse throw.
            gv_list.DataSource = DBHelper.Instance.ExeDataSet(@"select id as 编号, title as 标题, contactname as 联系人, contactdept as 部门, category1name as 类别,
 status as 状态, handleby as 工程师, createdate as 提交时间 from helpdesk_lists where createdate>=@st and createdate<@et order by id desc",
                new SqlParameter("@st", DateTime.Parse(Request.QueryString["st"])), new SqlParameter("@et", DateTime.Parse(Request.QueryString["et"]).AddDays(1)));
            gv_list.DataBind();
        }
    }
}
