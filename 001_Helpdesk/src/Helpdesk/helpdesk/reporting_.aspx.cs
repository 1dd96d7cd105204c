/*
 * Builds the reporting navigation tree on first load by adding six links under the first root node
 * of tv_nav, which must already exist in the markup. Each link opens in the frame named themain
 * and passes a start date st and an end date et as yyyy-MM-dd, covering either the last 7 or the
 * last 30 days up to today.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    public partial class reporting_ : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                // All ranges come from this one timestamp, so every link ends on the same date;
                // only the date part goes into the query string.
                DateTime dt = DateTime.Now;
                string st = "";
                string et = "";
                // The 7-day and 30-day ticket list links point to reporting_ticket_list.aspx; the
                // two chart links below use reporting_chart_ticket.aspx with the same windows.
                TreeNode tn2 = new TreeNode("Tickets列表(最近7天)");
                st = dt.AddDays(-7).ToString("yyyy-MM-dd");
                et = dt.ToString("yyyy-MM-dd");
                tn2.NavigateUrl = "reporting_ticket_list.aspx?st=" + st + "&et=" + et;
                tn2.Target = "themain";
                tv_nav.Nodes[0].ChildNodes.Add(tn2);

                TreeNode tn3 = new TreeNode("Tickets列表(最近30天)");
                st = dt.AddDays(-30).ToString("yyyy-MM-dd");
                et = dt.ToString("yyyy-MM-dd");
                tn3.NavigateUrl = "reporting_ticket_list.aspx?st=" + st + "&et=" + et;
                tn3.Target = "themain";
                tv_nav.Nodes[0].ChildNodes.Add(tn3);

                TreeNode tn4 = new TreeNode("Tickets图表(最近7天)");
                st = dt.AddDays(-7).ToString("yyyy-MM-dd");
                et = dt.ToString("yyyy-MM-dd");
                tn4.NavigateUrl = "reporting_chart_ticket.aspx?st=" + st + "&et=" + et;
                tn4.Target = "themain";
                tv_nav.Nodes[0].ChildNodes.Add(tn4);

                TreeNode tn5 = new TreeNode("Tickets图表(最近30天)");
                st = dt.AddDays(-30).ToString("yyyy-MM-dd");
                et = dt.ToString("yyyy-MM-dd");
                tn5.NavigateUrl = "reporting_chart_ticket.aspx?st=" + st + "&et=" + et;
                tn5.Target = "themain";
                tv_nav.Nodes[0].ChildNodes.Add(tn5);


                // Handling-time views are offered for the 7-day window only, as a list here and as
                // a chart through chart_time.aspx.
                TreeNode tn6 = new TreeNode("Tickets处理时间(最近7天)");
                st = dt.AddDays(-7).ToString("yyyy-MM-dd");
                et = dt.ToString("yyyy-MM-dd");
                tn6.NavigateUrl = "reporting_ticket_time.aspx?st=" + st + "&et=" + et;
                tn6.Target = "themain";
                tv_nav.Nodes[0].ChildNodes.Add(tn6);

                TreeNode tn7 = new TreeNode("Tickets处理时间图表(最近7天)");
                st = dt.AddDays(-7).ToString("yyyy-MM-dd");
                et = dt.ToString("yyyy-MM-dd");
                tn7.NavigateUrl = "chart_time.aspx?st=" + st + "&et=" + et;
                tn7.Target = "themain";
                tv_nav.Nodes[0].ChildNodes.Add(tn7);
            }
        }
    }
}
