/*
 * Lists the tickets created from st to et, with the hours each took to be handled and to be
 * closed, and their logged hours.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI.WebControls;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 某段时间 (st 至 et) 提交的问题的处理时间: 提交到处理、到关闭的小时数与工时
    /// </summary>
    public class reporting_ticket_time : System.Web.UI.Page
    {
        protected GridView gv_list;

        protected void Page_Load(object sender, EventArgs e)
        {
            // datediff(hour) counts hour boundaries crossed, so 10:59 to 11:01 reads 1. A ticket
            // not yet handled or closed has a null date and so an empty cell.
            gv_list.DataSource = DBHelper.Instance.ExeDataSet(@"select id as 编号, title as 标题, handleby as 工程师, createdate as 提交时间,
 datediff(hour, createdate, handledate) as 处理用时, datediff(hour, createdate, closedate) as 关闭用时, hour as 工时
 from helpdesk_lists where createdate>=@st and createdate<@et order by id desc",
                new SqlParameter("@st", DateTime.Parse(Request.QueryString["st"])), new SqlParameter("@et", DateTime.Parse(Request.QueryString["et"]).AddDays(1)));
            gv_list.DataBind();
        }
    }
}
