/*
 * Fills a mobile summary report on every load, postbacks included. GetSolvedRate compares last
 * month's ticket count with this month's and works out what share of this month's tickets are
 * solved or closed. GetLastest3MonthTotal splits four calendar months, the three before the
 * current one plus the current one, into solved, unsolved and pending counts with a total for
 * each. Each method sends one multi-statement SQL batch, reads its result tables by position and
 * keeps the batch text in the public sql field. All month windows derive from today's date.
 */
using System;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.m
{
    public partial class reporting : System.Web.UI.Page
    {
        protected Label lbl_totalticket;
        protected Label lbl_pretotal;
        protected Label lbl_solvedclosed;
        protected Label lbl_fs1;
        protected Label lm1;
        protected Label lm2;
        protected Label lm3;
        protected Label lm4;
        protected Literal ls1;
        protected Literal ls2;
        protected Literal ls3;
        protected Literal ls4;
        protected Literal lus1;
        protected Literal lus2;
        protected Literal lus3;
        protected Literal lus4;
        protected Literal lpd1;
        protected Literal lpd2;
        protected Literal lpd3;
        protected Literal lpd4;
        protected Label lt1;
        protected Label lt2;
        protected Label lt3;
        protected Label lt4;

        protected void Page_Load(object sender, EventArgs e)
        {
            var nowdate = System.DateTime.Today;
            GetSolvedRate(nowdate);
            // First day of the current month, e.g. any day in a month becomes the 1st of that
            // month; the four windows below are counted from it.
            GetLastest3MonthTotal(System.DateTime.Parse(nowdate.Year.ToString() + "-" + nowdate.Month.ToString() + "-01"));
        }

        public string sql = "";
        public void GetSolvedRate(DateTime dt)
        {
            var d1 = dt.AddMonths(-1);
            // datediff(m, createdate, date)=0 means "same calendar month as date". The three
            // results, in order, are last month's total, this month's total, and this month's
            // tickets that are solved or closed.
            sql = "   select count(*) from helpdesk_lists where datediff(m,createdate,'" + d1.ToString() + "')=0 ; select count(*) from helpdesk_lists where datediff(m,createdate,'" + dt.ToString() + "' )=0  ;  select count(*) from helpdesk_lists where datediff(m,createdate,'" + dt.ToString() + "')=0 and (status='solved' or isclose=1);  ";
            var ds = DBHelper.Instance.ExeDataSet(sql);
            lbl_pretotal.Text = ds.Tables[0].Rows[0][0].ToString();
            lbl_totalticket.Text = ds.Tables[1].Rows[0][0].ToString();
            lbl_solvedclosed.Text = ds.Tables[2].Rows[0][0].ToString();
            // A month with no tickets shows 100 rather than dividing by zero.
            if (lbl_totalticket.Text == "0")
            {
                lbl_fs1.Text = "100";
            }
            else
            {
                // Integer arithmetic truncates: 7 solved of 9 gives 700/9 = 77, not 78.
                // Multiplying by 100 first keeps whole-percent precision.
                var sn = 100*int.Parse(lbl_solvedclosed.Text)/Convert.ToInt32(lbl_totalticket.Text);
                lbl_fs1.Text = sn.ToString();
            }
        }

        public void GetLastest3MonthTotal(DateTime basedate)
        {
            sql = "";
            // Four result tables, oldest first: three months back, two back, last month, and the
            // current month. Each window runs from a month's 1st, inclusive, up to the next
            // month's 1st, exclusive, so no ticket falls into two windows.
            sql += @"
select   COUNT(*) as count, status from helpdesk_lists where createdate>='" + basedate.AddMonths(-3).ToString() + @"' and 
createdate<'" + basedate.AddMonths(-2).ToString() + @"'  group by status
 
 
 select   COUNT(*) as count, status from helpdesk_lists where createdate>='" + basedate.AddMonths(-2).ToString() + @"' and 
createdate<'" + basedate.AddMonths(-1).ToString() + @"'  group by status
 
 
 select   COUNT(*) as count, status from helpdesk_lists where createdate>='" + basedate.AddMonths(-1).ToString() + @"' and 
createdate<'" + basedate.AddMonths(0).ToString() + @"'  group by status   
 
 select   COUNT(*) as count, status from helpdesk_lists where createdate>='" + basedate.AddMonths(0).ToString() + @"' and 
createdate<'" + basedate.AddMonths(1).ToString() + @"'  group by status ";
            var ds = DBHelper.Instance.ExeDataSet(sql);
            // One counter per tracked status for each of the four months; the suffix 1 to 4
            // matches the result-table order.
            var tss1 = 0; var tsus1 = 0; var tspd1 = 0;
            var tss2 = 0; var tsus2 = 0; var tspd2 = 0;
            var tss3 = 0; var tsus3 = 0; var tspd3 = 0;
            var tss4 = 0; var tsus4 = 0; var tspd4 = 0;

            string m1 = ""; string m2 = ""; string m3 = ""; string m4 = "";

            // Month headings use the same oldest-to-newest order as tables 0 to 3, formatted as
            // year年month月.
            m1 = basedate.AddMonths(-3).ToString("yyyy年MM月");
            m2 = basedate.AddMonths(-2).ToString("yyyy年MM月");
            m3 = basedate.AddMonths(-1).ToString("yyyy年MM月");
            m4 = basedate.AddMonths(0).ToString("yyyy年MM月");

            foreach (System.Data.DataRow dr in ds.Tables[0].Rows)
            {
                // Rows with any status other than solved, unsolved or pending are skipped, so a
                // month's total can be lower than its real ticket count.
                if (dr["status"].ToString() == "solved")
                {
                    tss1 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "unsolved")
                {
                    tsus1 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "pending")
                {
                    tspd1 += int.Parse(dr["count"].ToString());
                }
            }
            // Same tally for the table two months back; each status appears at most once per table
            // because of the group by.
            foreach (System.Data.DataRow dr in ds.Tables[1].Rows)
            {
                if (dr["status"].ToString() == "solved")
                {
                    tss2 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "unsolved")
                {
                    tsus2 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "pending")
                {
                    tspd2 += int.Parse(dr["count"].ToString());
                }
            }
            // Tally for last month's window.
            foreach (System.Data.DataRow dr in ds.Tables[2].Rows)
            {
                if (dr["status"].ToString() == "solved")
                {
                    tss3 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "unsolved")
                {
                    tsus3 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "pending")
                {
                    tspd3 += int.Parse(dr["count"].ToString());
                }
            }
            // Tally for the current month, from its 1st up to the 1st of next month.
            foreach (System.Data.DataRow dr in ds.Tables[3].Rows)
            {
                if (dr["status"].ToString() == "solved")
                {
                    tss4 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "unsolved")
                {
                    tsus4 += int.Parse(dr["count"].ToString());
                }
                if (dr["status"].ToString() == "pending")
                {
                    tspd4 += int.Parse(dr["count"].ToString());
                }
            }

            lm1.Text = m1; lm2.Text = m2; lm3.Text = m3; lm4.Text = m4;

            ls1.Text = tss1.ToString(); ls2.Text = tss2.ToString(); ls3.Text = tss3.ToString(); ls4.Text = tss4.ToString();
            lus1.Text = tsus1.ToString(); lus2.Text = tsus2.ToString(); lus3.Text = tsus3.ToString(); lus4.Text = tsus4.ToString();
            lpd1.Text = tspd1.ToString(); lpd2.Text = tspd2.ToString(); lpd3.Text = tspd3.ToString(); lpd4.Text = tspd4.ToString();
            // Totals add only the three tracked statuses, e.g. 5 solved, 2 unsolved and 1 pending
            // give 8.
            lt1.Text = (tss1 + tsus1 + tspd1).ToString(); lt2.Text = (tss2 + tsus2 + tspd2).ToString(); lt3.Text = (tss3 + tsus3 + tspd3).ToString();
            lt4.Text = (tss4 + tsus4 + tspd4).ToString();

        }
    }
}
