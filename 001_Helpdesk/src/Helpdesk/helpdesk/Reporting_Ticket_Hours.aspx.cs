/*
 * Builds a month grid of hours logged per support-role user in tbl_cal: one row per user, one
 * column per day and a final total column. Page setup, month clicks and year changes work as on
 * the ticket count page, keeping the month in ViewState and calling Bind with the month's first
 * day. GetData returns three tables in one batch: per-user hour sums, per-user-per-day sums and
 * the month total. CountWeekAndDay walks the first table to build rows and filters the second
 * table for each day cell.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data;


namespace helpdesk.helpdesk
{
    public class Reporting_Ticket_Hours : System.Web.UI.Page
    {
        protected System.Web.UI.UpdatePanel UpdatePanel1;

        protected System.Web.UI.WebControls.PlaceHolder ph_month;
        protected System.Web.UI.WebControls.DropDownList ddl_year;
        protected System.Web.UI.WebControls.LinkButton lb_m1;
        protected System.Web.UI.WebControls.LinkButton lb_m2;
        protected System.Web.UI.WebControls.LinkButton lb_m3;
        protected System.Web.UI.WebControls.LinkButton lb_m4;
        protected System.Web.UI.WebControls.LinkButton lb_m5;
        protected System.Web.UI.WebControls.LinkButton lb_m6;
        protected System.Web.UI.WebControls.LinkButton lb_m7;
        protected System.Web.UI.WebControls.LinkButton lb_m8;
        protected System.Web.UI.WebControls.LinkButton lb_m9;
        protected System.Web.UI.WebControls.LinkButton lb_m10;
        protected System.Web.UI.WebControls.LinkButton lb_m11;
        protected System.Web.UI.WebControls.LinkButton lb_m12;
        protected System.Web.UI.WebControls.Label lbl_total;
        protected System.Web.UI.HtmlControls.HtmlTable tbl_cal;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 20;
            if (!Page.IsPostBack)
            {
                int y = DateTime.Now.Year;
                int m = DateTime.Now.Month;
                
                ViewState["month"] = m;
                ReportingHelper.InitYear(ddl_year);
                try
                {
                    ddl_year.SelectedValue = DateTime.Today.Year.ToString();
                }
                catch { }
                ReportingHelper.setCurrentMonth(m, ph_month);
                Bind(DateTime.Now);
            }
        }
        public void lbm_click(object sender, EventArgs e)
        {
            LinkButton lb = (LinkButton)sender;
            string month = lb.CommandArgument.ToString();
            ViewState["month"] = month;
            DateTime dt = DateTime.Parse(ddl_year.SelectedItem.Value + "-" + month + "-1");
            ReportingHelper.setCurrentMonth(int.Parse(month), ph_month);
            Bind(dt);
        }

        protected void ddl_year_SelectedIndexChanged(object sender, EventArgs e)
        {
            string month = ViewState["month"].ToString();
            DateTime dt = DateTime.Parse(ddl_year.SelectedItem.Value + "-" + month +  "-1");
            Bind(dt);
        }

        public void Bind(DateTime dt)
        {
             DataSet ds=GetData(dt);
            
            CountWeekAndDay(dt, ds.Tables[0], ds.Tables[1]);
        }
        public DataSet GetData(DateTime dt)
        {
            // today is the month's first day without zero padding, and ttomorrow is the next
            // month's first day; for December, AddMonths rolls over, giving "Y-12-1" and
            // "(Y+1)-01-01".
            string today = dt.Year.ToString() + "-" + dt.Month.ToString() + "-1";
            DateTime tomorrow = DateTime.Parse(today);
            tomorrow = tomorrow.AddMonths(1);
            string ttomorrow = tomorrow.ToString("yyyy-MM-dd");
            
            // Sums hour as float per handleid and joins on uid, so the grid's total column shows
            // each user's hours for the month; users with no hours get a null count.
            string sql_main = @" 
            
            select * from 
(
 select distinct users_users.uid, displayname   from  users_users 
left join   users_usersinroles
on users_users.uid=users_usersinroles.uid where rolename in ('supporter','supervisor','manager','administrators')
) U left join
(
  select   SUM(CAST(hour AS float)) count, handleid  from  helpdesk_lists where handledate>'" + today + "' and handledate<='" + ttomorrow + "' group by handleid ) T on U.uid=T.handleid     ";

            // Groups hours by user and by day, using SQL Server style 111 to turn handledate into
            // a yyyy/mm/dd string, so there is at most one row per user per day.
            string sql_count = @"
select * from 
( select distinct users_users.uid, displayname   from  users_users 
left join   users_usersinroles
on users_users.uid=users_usersinroles.uid where rolename in ('supporter','supervisor','manager','administrators')
) U left join (  select    SUM(CAST(hour AS float)) count, handleid, CONVERT(varchar(12) , handledate, 111 ) as handledate  from  helpdesk_lists where handledate>='" + today + "' and handledate<'" + ttomorrow + "' group by  handleid, CONVERT(varchar(12) , handledate, 111 ) ) T on U.uid=T.handleid\r\n";

            // The month total covers only rows that have a handler, cast to decimal(9,2) so that
            // lbl_total shows two decimal places; when no rows match, SUM is null and the label is
            // empty.
            string sql_total = " select SUM(CAST(hour AS decimal(9,2))) count   from helpdesk_lists where handledate>='" + today + "' and handledate<'" + ttomorrow + "'  and handleid is not null    ";

            DataSet ds = DBHelper.Instance.ExeDataSet(sql_main + " ; " + sql_count + " ; " + sql_total);
            lbl_total.Text = ds.Tables[2].Rows[0][0].ToString();
            return ds;
        }

     
        /// <summary>
        /// Rebuilds tbl_cal row by row: row 0 is the header, and row n from 1 onward shows
        /// dtSum.Rows[n - 1]; with an empty dtSum only the header is added.
        /// </summary>
        private void CountWeekAndDay(DateTime dt, DataTable dtSum, DataTable dtDetail)
        {
            // weekday holds the month padded to two digits for the header label, so 3 becomes
            // "03".
            string weekday = "";
            int m = dt.Month;
            if (m > 9)
            {
                weekday = m.ToString();
            }
            else
            {
                weekday = "0" + m.ToString();
            }

            // statustext carries the current user's uid into the row filter, and mycond carries
            // the day range.
            string statustext = "0";
            string mycond = "";
            string innerText = "";
            int total = dtSum.Rows.Count;
            // One name column, one column per day and one total column: a 30-day month gives 32
            // columns, with m2 0 as the name, 1 to 30 as the days and 31 as the total.
            int colspan_days = DateTime.DaysInMonth(dt.Year,dt.Month) + 2;

            // firstday.AddDays(m2 - 1) maps column m2 to its date, so column 1 is the first of the
            // month.
            DateTime firstday = DateTime.Parse(dt.Year.ToString()+"-"+dt.Month.ToString()+"-01");
            // The loop runs total + 1 times because row 0 is the header.
            for (int n = 0; n <= total; n++)
            {
                HtmlTableRow tr = new HtmlTableRow();

                if (n == 0)
                {
                    for (int m2 = 0; m2 < colspan_days; m2++)
                    {
                        if (m2 == 0)
                        {
                            HtmlTableCell th = new HtmlTableCell();

                            th.Attributes.Add("class", "tbheader");
                            // The corner cell shows the year and the padded month in Chinese date
                            // form.
                            th.Controls.Add(new LiteralControl("<div class=bioheader>" + dt.Year.ToString()+"年"+weekday+"月<br>问题数</div>"));
                            tr.Cells.Add(th);
                        }
                        else if (m2 == colspan_days - 1)
                        {
                            HtmlTableCell th = new HtmlTableCell();
                            th.Attributes.Add("class", "tbheader");
                            th.Controls.Add(new LiteralControl("<div class=tbtotal>合计</div>"));
                            tr.Cells.Add(th);
                        }
                        else
                        {
                            // Saturday and Sunday headers get the extra weekday class, while other
                            // days get only tbheader; day numbers below 10 are padded, so 7 shows
                            // as "07".
                            if (firstday.AddDays(m2-1).DayOfWeek.ToString() != "Saturday" && firstday.AddDays(m2-1).DayOfWeek.ToString() != "Sunday")
                            {
                            HtmlTableCell th = new HtmlTableCell();
                            th.Attributes.Add("class", "tbheader");
                            
                            if (m2 > 9)
                            {
                                th.Controls.Add(new LiteralControl("" + m2.ToString() + ""));
                            }
                            else
                            {
                                th.Controls.Add(new LiteralControl("0" + m2.ToString() + ""));
                            }

                            tr.Cells.Add(th);
                            }
                            else
                            {
                                HtmlTableCell th = new HtmlTableCell();
                                th.Attributes.Add("class", "tbheader weekday");

                                if (m2 > 9)
                                {
                                    th.Controls.Add(new LiteralControl("" + m2.ToString() + ""));
                                }
                                else
                                {
                                    th.Controls.Add(new LiteralControl("0" + m2.ToString() + ""));
                                }

                                tr.Cells.Add(th);
                            }
                        }

                    }
                }
                else
                {
                    for (int m2 = 0; m2 < colspan_days; m2++)
                    {
                        if (m2 == 0)
                        {
                            HtmlTableCell th = new HtmlTableCell();
                            th.Attributes.Add("class", "tbheader hd");
                            // Display names are HTML-encoded because a LiteralControl writes its
                            // text into the page as raw markup.
                            th.Controls.Add(new LiteralControl(HttpUtility.HtmlEncode(dtSum.Rows[n - 1]["displayname"].ToString())));
                            tr.Cells.Add(th);
                        }
                        else if (m2 == colspan_days - 1)
                        {
                            HtmlTableCell th = new HtmlTableCell();
                            th.Attributes.Add("class", "tbcell");
                            // Null sums from the left join render as an empty string through
                            // DBNull.ToString.
                            th.Controls.Add(new LiteralControl(dtSum.Rows[n - 1]["count"].ToString()));
                            tr.Cells.Add(th);
                        }
                        else
                        {
                            //生成二维表

                            statustext = dtSum.Rows[n - 1]["uid"].ToString();

                            // The range runs from the start of day m2 up to, but not including,
                            // the next day, written as DataView date literals between # signs.
                            mycond = " ( handledate >= #" + firstday.AddDays((m2-1)).ToString() + "#  and  handledate < #" + firstday.AddDays((m2)).ToString() + "# ) ";

                            DataView DV_Status = new DataView(dtDetail);
                            // A fresh DataView over the whole detail table is built for every user
                            // and day cell, combining the uid match with the day range.
                            DV_Status.RowFilter = " handleid=" + statustext + "   and " + mycond;
                            if (DV_Status.Count > 0)
                            {
                                HtmlTableCell th = new HtmlTableCell();
                                th.Attributes.Add("class", "tbcell");
                                innerText = "";
                                // Because sql_count groups by user and day, at most one row can
                                // match, so only the first row is shown.
                                innerText = "<div class=cellred>" + DV_Status[0]["count"]?.ToString() + "</div>";

                                th.Controls.Add(new LiteralControl(innerText));
                                tr.Cells.Add(th);
                            }
                            else
                            {
                                HtmlTableCell th = new HtmlTableCell();
                                th.Attributes.Add("class", "tbcell");
                               
                                // Days with no hours still get a cell holding a non-breaking
                                // space, so each row stays as wide as the header.
                                th.Controls.Add(new LiteralControl("&nbsp;"));
                                tr.Cells.Add(th);
                            }
                        }

                    }
                }

                tbl_cal.Rows.Add(tr);
            }

        }

    }
}
