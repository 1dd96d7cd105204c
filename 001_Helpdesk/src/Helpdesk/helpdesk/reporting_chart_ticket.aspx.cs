/*
 * Charts the number of tickets created on each day from st to et, one column per day.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI.DataVisualization.Charting;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 某段时间 (st 至 et) 每天提交的问题数 (图表)
    /// </summary>
    public class reporting_chart_ticket : System.Web.UI.Page
    {
        protected Chart Chart1;

        protected void Page_Load(object sender, EventArgs e)
        {
            // Style 21 cut to char(10) keeps only yyyy-mm-dd, so the text sorts in day order. A
            // day without tickets gets no row and so no column.
            Chart1.DataSource = DBHelper.Instance.ExeDataSet(@"select CONVERT(char(10), createdate, 21) as createdate, count(*) as count from helpdesk_lists
 where createdate>=@st and createdate<@et group by CONVERT(char(10), createdate, 21) order by 1",
                new SqlParameter("@st", DateTime.Parse(Request.QueryString["st"])), new SqlParameter("@et", DateTime.Parse(Request.QueryString["et"]).AddDays(1)));
            Chart1.Series["Column"].XValueMember = "createdate";
            Chart1.Series["Column"].YValueMembers = "count";
            Chart1.DataBind();
        }
    }
}
