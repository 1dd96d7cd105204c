/*
 * Charts the number of tickets created each day. The inner query groups by the full createdate
 * value and formats each group as a yyyy-mm-dd string. The outer query sums those counts per
 * formatted day, so tickets created at different times on the same day add up to one bar.
 */
using System;
using System.Linq;
using System.Web;
using System.Data;
using System.Web.UI;
using System.Web.UI.HtmlControls;

using System.Web.UI.DataVisualization.Charting;


namespace Helpdesk.Helpdesk
{
    public partial class Reporting_tickets_treading : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                Bind();
            }
        }

        public void Bind()
        {
            string sql = @" 
select createdate,sum(count) as count from

(

SELECT     CONVERT(char(10), createdate, 21) AS Createdate, COUNT(*) AS count
FROM         dbo.helpdesk_lists
GROUP BY createdate

) T
group by createdate
";
            DataSet ds = DBHelper.Instance.ExeDataSet(sql);
            
      
            Chart5.DataSource = ds;//绑定数据来源
            // These member names must match the createdate and count aliases in the query, or the
            // Column series gets no values.
            Chart5.Series["Column"].XValueMember = "createdate";//指定X轴显示的数据库字段
            Chart5.Series["Column"].YValueMembers = "count";//指定Y轴显示的数据库字段
            Chart5.DataBind();//绑定数据

        }
    }
}
