/*
 * Shows a two-column chart for tickets created in a date range. One column counts tickets whose
 * sladate is on or before closedate; the other counts tickets whose sladate is after closedate.
 * The range lives in two text boxes, filled on the first request from the st and et query values
 * or today's date. The range buttons rewrite those boxes, and then BindData reruns both counts and
 * adds the two points to the Column series.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.DataVisualization.Charting;
namespace Helpdesk.Helpdesk
{
    public class reporting_chart_time : System.Web.UI.Page
    {
        protected Button Button3;
        protected Button Button4;
        protected Button Button5;
        protected Button Button7;
        protected Button Button6;
        protected Button Button8;
        protected Button Button2;
        protected Button Button9;
        protected TextBox txt_startdate;
        protected TextBox txt_todate;
        protected Button Button1;
        protected Chart Chart1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                if (Request.QueryString["st"] != null)
                {
                    // DateTime.Parse throws on an unparsable st value. A valid one is normalised
                    // to yyyy-MM-dd in the box.
                    txt_startdate.Text = DateTime.Parse(Request.QueryString["st"]).ToString("yyyy-MM-dd");
                }
                else
                {
                    txt_startdate.Text = DateTime.Today.ToString("yyyy-MM-dd");
                }
                if (Request.QueryString["et"] != null)
                {
                    txt_todate.Text = DateTime.Parse(Request.QueryString["et"]).ToString("yyyy-MM-dd");
                }
                else
                {
                    txt_todate.Text = DateTime.Today.ToString("yyyy-MM-dd");
                }
                BindData();
            }
           
        }
        /// <summary>
        /// All range buttons share this handler and are told apart by CommandArgument. "search"
        /// keeps whatever dates were typed, and every case ends by rebinding the chart.
        /// </summary>
        protected void Button1_Click(object sender, EventArgs e)
        {
            switch (((Button)(sender)).CommandArgument.ToString())
            {
                case "search":
                    break;
                case "today":
                    txt_todate.Text=txt_startdate.Text = DateTime.Today.ToString("yyyy-MM-dd");
                    break;
                case "yestoday":
                    txt_todate.Text = txt_startdate.Text = DateTime.Today.AddDays(-1).ToString("yyyy-MM-dd");
                    break;
                case "lastest7":

                    // This range covers eight calendar days, from seven days ago through today,
                    // because the end date is inclusive.
                    txt_startdate.Text = DateTime.Today.AddDays(-7).ToString("yyyy-MM-dd");
                    txt_todate.Text = DateTime.Today.ToString("yyyy-MM-dd");
                    break;
                case "lastest30":
                    txt_startdate.Text = DateTime.Today.AddDays(-30).ToString("yyyy-MM-dd");
                    txt_todate.Text = DateTime.Today.ToString("yyyy-MM-dd");
                    break;
                case "prev":
                    // "prev" and "next" step one day from the start date and put that day in both
                    // boxes, so the result is always a single-day range.
                    txt_todate.Text = txt_startdate.Text = DateTime.Parse(txt_startdate.Text).AddDays(-1).ToString("yyyy-MM-dd");
                    break;
                case "next":
                    txt_todate.Text = txt_startdate.Text = DateTime.Parse(txt_startdate.Text).AddDays(1).ToString("yyyy-MM-dd");
                    break;
                case "thismonth":
                    DateTime now = DateTime.Now;
                    // AddDays(1 - Day) lands on the first of the month; on the 15th, it subtracts
                    // 14 days.
                    txt_startdate.Text = now.AddDays(1 - now.Day).ToString("yyyy-MM-dd");
                    txt_todate.Text = now.ToString("yyyy-MM-dd");
                    break;
                case "thisweek":
                    DateTime time2 = DateTime.Now;
                    // DayOfWeek numbers Sunday as 0, so (d + 6) % 7 gives the days since Monday.
                    // Wednesday (3) steps back 2 days and Sunday (0) steps back 6, so the week
                    // starts on Monday.
                    txt_startdate.Text = time2.AddDays((double)(-((Convert.ToInt32(time2.DayOfWeek.ToString("d")) + 6) % 7))).ToString("yyyy-MM-dd");
                    txt_todate.Text = time2.ToString("yyyy-MM-dd");
                    break;
                    
               
            }
            BindData();
        }
        public void BindData()
        {
            // The start date is compared as typed with >=. The end date is parsed and moved to the
            // next midnight, giving an exclusive bound that covers the whole to-date.
            string startdate = txt_startdate.Text.Replace("'", "''");
            string s = @"
            
            select count(*) from helpdesk_lists where sladate<=closedate and createdate>='"+startdate+"' and createdate<'"+DateTime.Parse(txt_todate.Text).AddDays(1)+@"'
 select count(*) from helpdesk_lists  where  sladate>closedate and  createdate>='"+startdate+"' and createdate<'"+DateTime.Parse(txt_todate.Text).AddDays(1)+"'";
            DataSet ds = DBHelper.Instance.ExeDataSet(s);
            string s1 = ds.Tables[0].Rows[0][0].ToString();
            string s2 = ds.Tables[1].Rows[0][0].ToString();
            // The two result sets are read by position, so the statement order decides which count
            // goes to which labelled column.
            Chart1.Series["Column"].Points.AddXY("正常", ds.Tables[0].Rows[0][0].ToString());
            Chart1.Series["Column"].Points.AddXY("延迟", ds.Tables[1].Rows[0][0].ToString());
        }
    }
}
