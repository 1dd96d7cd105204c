/*
 * Given a date dt and a period type, answers with two consecutive periods as an object literal
 * with single-quoted keys and values. d1–d2 is the period containing dt and d3–d4 is the one after
 * it. Weekly periods run Monday to Friday; monthly, quarterly and yearly ones run from their first
 * day to their last. Each helper snaps a date back to the start of its week, month, quarter or
 * year, and Page_Load adds offsets from that start. Any other types value gets {}.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Worklog.Worklog.ajax
{
    public partial class weeklyreport_getdt : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            //weeklyreport_getdt.aspx?dt=2014/9/22&types=weekly
            DateTime dt = DateTime.Parse(Request["dt"]);

            string json = "";

            if (Request["types"] == "weekly")
            {
                //一周的日期 （周一 - 周五）

                dt = GetWeeyStart(dt, 1);

                // From Monday M: d2 = M+4 (Friday), d3 = M+7 (next Monday) and d4 = M+11 (next
                // Friday).
                json = "{ 'd1':'" + dt.ToString("yyyy-MM-dd") + "', 'd2':'" + dt.AddDays(4).ToString("yyyy-MM-dd") + "' ,";
                json += "  'd3':'" + dt.AddDays(7).ToString("yyyy-MM-dd") + "', 'd4':'" + dt.AddDays(11).ToString("yyyy-MM-dd") + "' } ";

                Response.Write(json);
            }
            else if (Request["types"] == "monthly")
            {
                //[YYYY]年[MM]月工作总结


             
                dt = GetMonthStart(dt);

               

                //这个月的最后一天
                int dayofmonth = DateTime.DaysInMonth(dt.Year, dt.Month);//这个月的天数

                // day3 and day4 are assembled without zero padding, so month 2 gives Y-2-28 while
                // d1 in the same reply reads Y-02-01.
                string day3 = dt.Year.ToString() + "-" + dt.Month.ToString() + "-" + dayofmonth.ToString();


                //下个月的开始时间

                DateTime temp = dt.AddMonths(1);

                // DaysInMonth accounts for leap years, so February gives 29 in a leap year.
                int dayofmonth2 = DateTime.DaysInMonth(temp.Year, temp.Month);

                //下个月的结束时间
                string day4 = temp.Year.ToString() + "-" + temp.Month.ToString() + "-" + dayofmonth2.ToString();


                json = "{ 'd1':'" + dt.ToString("yyyy-MM-dd") + "', 'd2':'" + day3 + "' ,";
                json += "  'd3':'" + temp.ToString("yyyy-MM-dd") + "', 'd4':'" + day4 + "' } ";

                Response.Write(json);
            }
            else if (Request["types"] == "quarterly")
            {
               

                dt = GetQuarterDay(dt);

                // end is the first day of the next quarter, and the day before it closes this one.
                // For a quarter starting April 1: end is July 1, end1 is June 30 and end2 is
                // September 30.
                DateTime end= dt.AddMonths(3);

                DateTime end1 = end.AddDays(-1);

                //下个季度结束
                DateTime end2 = end.AddMonths(3).AddDays(-1);

             

                json = "{ 'd1':'" + dt.ToString("yyyy-MM-dd") + "', 'd2':'" + end1.ToString("yyyy-MM-dd") + "' ,";
                json += "  'd3':'" + end.ToString("yyyy-MM-dd") + "', 'd4':'" + end2.ToString("yyyy-MM-dd") + "' } ";

                Response.Write(json);

            }
            else if (Request["types"] == "yearly")
            {
                //[YYYY]年度工作总结
               

                dt = GetYearDay(dt);



                // Same scheme for years: end0 is January 1 of the next year, end1 is December 31
                // of this year and end2 is December 31 of the next.
                DateTime end0 = dt.AddYears(1);//结束时间

                DateTime end1 = end0.AddDays(-1);//本年度结束

                DateTime end2 = end0.AddYears(1).AddDays(-1);//下个年度结束

                json = "{ 'd1':'" + dt.ToString("yyyy-MM-dd") + "', 'd2':'" + end1.ToString("yyyy-MM-dd") + "' ,";
                json += "  'd3':'" + end0.ToString("yyyy-MM-dd") + "', 'd4':'" + end2.ToString("yyyy-MM-dd") + "' } ";

                Response.Write(json);
            }

            else Response.Write("{}");

        }

        /// <summary>
        /// 得到星期几的日期 
        /// </summary>
        /// <param name="startDate"></param>
        /// <param name="weeekStart">0星期日1星期一2星期二</param>
        /// <returns></returns>
        public DateTime GetWeeyStart(DateTime startDate, int weeekStart)
        {
            // DayOfWeek runs from 0 (Sunday) to 6. With weeekStart 1, Wednesday (3) moves back 1-3
            // = -2 days and Monday is returned unchanged. Sunday (0) moves 1-0-7 = -6 days, so it
            // belongs to the week that began six days earlier.
            int weekday = (int)startDate.DayOfWeek;

            if (weekday > weeekStart)
            {
                return startDate.AddDays((weeekStart - weekday));
            }
            else
            {
                if (weekday < weeekStart)
                {
                    return startDate.AddDays((weeekStart - weekday - 7));
                }
                else
                {
                    return startDate;
                }
            }
        }

        /// <summary>
        /// 获取当月第一天0:0:0
        /// </summary>
        /// <param name="startDate"></param>
        /// <returns></returns>
        public DateTime GetMonthStart(DateTime startDate)
        {
            // Rebuilt from year and month with day 01, so any time of day in startDate is dropped
            // and the result is midnight.
            return Convert.ToDateTime(startDate.Year.ToString() + "-" + startDate.Month.ToString() + "-01");
        }

        /// <summary>
        /// 获取当季的第一天
        /// </summary>
        public DateTime GetQuarterDay(DateTime startDate)
        {
            int startmonth = startDate.Month;

            // This initial value is always replaced, because default shares the October branch.
            DateTime t = DateTime.Now;

            // Months map to quarter starts: 1–3 to January, 4–6 to April, 7–9 to July and 10–12 to
            // October. Month 8, for example, gives July 1 of the same year.
            switch (startmonth)
            {
                case 1:
                case 2:
                case 3: 
                    t = DateTime.Parse(startDate.Year.ToString() + "-01-01");
                    break;
                case 4:
                case 5:
                case 6:
                     t = DateTime.Parse(startDate.Year.ToString() + "-04-01");
                    break;
                case 7:
                case 8:
                case 9:
                     t = DateTime.Parse(startDate.Year.ToString() + "-07-01");
                    break;
                case 10:
                case 11:
                case 12:
                default:
                    t = DateTime.Parse(startDate.Year.ToString() + "-10-01");
                    break;
               
            }

            return t;
        }

        /// <summary>
        /// 获取当年的第一天
        /// </summary>
        public DateTime GetYearDay(DateTime startDate)
        {
            // Returns January 1 of startDate's year at midnight.
            return DateTime.Parse(startDate.Year.ToString() + "-1-1");
        }
    }
}
