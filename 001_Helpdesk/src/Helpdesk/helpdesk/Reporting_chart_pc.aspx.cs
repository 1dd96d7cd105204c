/*
 * Builds six column charts of PC counts. One batch of six grouped count queries over helpdesk_pc
 * returns six result tables, and each chart binds to the table at the matching index, with the
 * grouped field as X and count as Y. The order of the SELECT statements must match the Tables
 * indexes, so inserting or reordering a query shifts every chart after it. Each chart needs a
 * series named Column defined in its markup. The queries and binding run on every request,
 * postbacks included, because nothing checks IsPostBack.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.DataVisualization.Charting;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace Helpdesk.Helpdesk
{
    public class Reporting_chart_pc : System.Web.UI.Page
    {
        protected Chart Chart1;
        protected Chart Chart2;
        protected Chart Chart3;
        protected Chart Chart4;
        protected Chart Chart5;
        protected Chart Chart6;

        protected void Page_Load(object sender, EventArgs e)
        {
            string sqltext = @" 
select usetype,count(*) as count   from helpdesk_pc  group by usetype;
select usestatus,count(*) as count   from helpdesk_pc  group by usestatus;
select spec,count(*) as count   from helpdesk_pc  group by spec;
select OS,count(*) as count   from helpdesk_pc  group by OS;
select dept,count(*) as count   from helpdesk_pc  group by dept;
select mainboardmanufacture,count(*) as count   from helpdesk_pc  group by mainboardmanufacture;
";
            DataSet ds =DBHelper.Instance.ExeDataSet(sqltext);

            // Tables[0] holds the usetype groups; each later chart takes the next table in the
            // batch order.
            Chart1.DataSource = ds.Tables[0];
            Chart1.Series["Column"].XValueMember = "usetype";
            Chart1.Series["Column"].YValueMembers = "count";
            // #VALX and #VALY are chart keywords that the chart replaces with each point's X and Y
            // values in the tooltip.
            Chart1.Series["Column"].ToolTip = " #VALX PC台数 #VALY 个";
            Chart1.DataBind();

            Chart2.DataSource = ds.Tables[1];
            Chart2.Series["Column"].XValueMember = "usestatus";
            Chart2.Series["Column"].YValueMembers = "count";
            Chart2.Series["Column"].ToolTip = " #VALX PC台数 #VALY 个";
            Chart2.DataBind();

            Chart3.DataSource = ds.Tables[2];
            Chart3.Series["Column"].XValueMember = "spec";
            Chart3.Series["Column"].YValueMembers = "count";
            Chart3.Series["Column"].ToolTip = " #VALX PC台数 #VALY 个";
            Chart3.DataBind();

            Chart4.DataSource = ds.Tables[3];
            Chart4.Series["Column"].XValueMember = "OS";
            Chart4.Series["Column"].YValueMembers = "count";
            Chart4.Series["Column"].ToolTip = " #VALX PC台数 #VALY 个";
            Chart4.DataBind();

            Chart5.DataSource = ds.Tables[4];
            Chart5.Series["Column"].XValueMember = "dept";
            Chart5.Series["Column"].YValueMembers = "count";
            Chart5.Series["Column"].ToolTip = " #VALX PC台数 #VALY 个";
            Chart5.DataBind();

            Chart6.DataSource = ds.Tables[5];
            Chart6.Series["Column"].XValueMember = "mainboardmanufacture";
            Chart6.Series["Column"].YValueMembers = "count";
            Chart6.Series["Column"].ToolTip = " #VALX PC台数 #VALY 个";
            Chart6.DataBind();
        }
    }
}
