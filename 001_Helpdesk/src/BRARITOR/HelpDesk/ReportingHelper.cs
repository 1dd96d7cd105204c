/*
 * Fills the controls of a monthly report page: the year dropdown, the highlighted month link, and
 * an HTML calendar grid. In the grid, each row is a name from a summary table. Each day column
 * counts the matching rows of a detail table that were created on that day. The last column shows
 * the total from the summary table.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;

namespace BRARITOR.HelpDesk
{
    public class ReportingHelper
    {
        /// <summary>
        /// Adds eight years to the list, from five years before the current year to two after it.
        /// For a current year Y the items run from Y-5 to Y+2. Existing items are kept, so calling
        /// this twice duplicates the entries.
        /// </summary>
        public static void InitYear(ListControl ddl_year)
        {
            int year = System.DateTime.Now.Year; //得到当前年
            for (int i = (year - 5); i <= (year + 2); i++)
            {
                ddl_year.Items.Add(i.ToString());
            }
        }
        /// <summary>
        /// Only LinkButtons placed directly in the placeholder are checked. The button whose
        /// CommandArgument text equals the month number gets the green class, and every other
        /// button is reset to the plain class.
        /// </summary>
        public static void setCurrentMonth(int month, PlaceHolder ph_month)
        {
            foreach (Control c in ph_month.Controls)
            {
                if (c is LinkButton)
                {
                    LinkButton l = (LinkButton)c;
                    if (l.CommandArgument.ToString() == month.ToString())
                    {
                        l.CssClass = "btn btn-flat btn-xs bg-green";
                    }
                    else
                    {
                        l.CssClass = "btn btn-flat btn-xs";
                    }
                }
            }
        }


        /// <summary>
        /// dtSum needs "name" and "count" columns, and dtDetail needs "name" and "createdate". Row
        /// 0 is the header, and then there is one row per dtSum row. Column 0 holds the label or
        /// name, columns 1 to N are the days of the month, and the last column is the total.
        /// </summary>
        public static void CountWeekAndDay(DateTime dt, DataTable dtSum, DataTable dtDetail, HtmlTable tbl_cal)
        {
            string month = "";

            int m = dt.Month;
            // Zero-pads the month for the header label, so 3 becomes "03".
            if (m <= 9)
            {
                month = "0" + m.ToString();
            }
            else
            {
                month = m.ToString();
            }

            string dt_name = "";
            string dt_filter = "";
            int cellcount = 0;
            int tablecell = dtSum.Rows.Count;

            // The two extra columns are the name column and the total column. A 30-day month gives
            // 32 columns: column a from 1 to 30 is day a, and column 31 is the total.
            int colcount = System.DateTime.DaysInMonth(dt.Year, dt.Month) + 2;

            // Builds the first day of the month by parsing a text date made from the year and
            // month.
            DateTime dtstart = System.DateTime.Parse(dt.Year.ToString() + "-" + dt.Month.ToString() + "-01");
            // Uses <= rather than < because row 0 is the header, so dtSum row i-1 goes into table
            // row i.
            for (int i = 0; i <= tablecell; i++)
            {
                HtmlTableRow row = new HtmlTableRow();
                if (i == 0)
                {
                    for (int a = 0; a < colcount; a++)
                    {
                        if (a == 0)
                        {
                            HtmlTableCell td = new HtmlTableCell();
                            td.Attributes.Add("class", "tbheader");
                            td.Controls.Add(new LiteralControl("<div class=bioheader>" + dt.Year + "年" + month + "月<br>问题数</div>"));
                            row.Cells.Add(td);
                        }
                        else if (a == colcount - 1)
                        {
                            HtmlTableCell td = new HtmlTableCell();
                            td.Attributes.Add("class", "tbheader");
                            td.Controls.Add(new LiteralControl("<div class=tbtotal>合计</div>"));
                            row.Cells.Add(td);
                        }
                        else
                        {
                            // Column a is day a, which is why the offset from the first of the
                            // month is a-1. Saturdays and Sundays get the extra "weekday" CSS
                            // class.
                            if ((dtstart.AddDays(a - 1).DayOfWeek.ToString() != "Saturday") && (dtstart.AddDays(a - 1).DayOfWeek.ToString() != "Sunday"))
                            {
                                HtmlTableCell td = new HtmlTableCell();
                                td.Attributes.Add("class", "tbheader");
                                // Pads day numbers below 10 to two digits, so 7 is shown as "07".
                                if (a <= 9)
                                {
                                    td.Controls.Add(new LiteralControl("0" + a.ToString()));
                                }
                                else
                                {
                                    td.Controls.Add(new LiteralControl(a.ToString()));
                                }
                                row.Cells.Add(td);
                            }
                            else
                            {
                                HtmlTableCell td = new HtmlTableCell();
                                td.Attributes.Add("class", "tbheader weekday");
                                if (a <= 9)
                                {
                                    td.Controls.Add(new LiteralControl("0" + a.ToString()));
                                }
                                else
                                {
                                    td.Controls.Add(new LiteralControl(a.ToString()));
                                }
                                row.Cells.Add(td);
                            }
                        }
                    }
                }
                else
                {
                    for (int a = 0; a < colcount; a++)
                    {
                        if (a == 0)
                        {
                            HtmlTableCell td = new HtmlTableCell();
                            td.Attributes.Add("class", "tbheader hd");
                            td.Controls.Add(new LiteralControl(dtSum.Rows[i - 1]["name"].ToString()));
                            row.Cells.Add(td);
                        }
                        else if (a == colcount - 1)
                        {
                            HtmlTableCell td = new HtmlTableCell();
                            td.Attributes.Add("class", "tbcell");
                            // The total is taken from the summary row as given. It is not added up
                            // from the day cells, so the two can differ if the tables disagree.
                            td.Controls.Add(new LiteralControl(dtSum.Rows[i - 1]["count"].ToString()));
                            row.Cells.Add(td);
                        }
                        else
                        {
                            dt_name = dtSum.Rows[i - 1]["name"].ToString();
                            // Selects rows in the half-open range from midnight of this day up to,
                            // but not including, midnight of the next day. The dates are written
                            // as #...# literals, which is the DataView filter syntax for dates.
                            dt_filter = " ( createdate >= #" + dtstart.AddDays(a - 1).ToString() + "#  and  createdate < #" + dtstart.AddDays(a).ToString() + "# ) ";
                            DataView dv = new DataView(dtDetail);
                            // Single quotes in the name are doubled so the filter expression still
                            // parses.
                            dv.RowFilter = "   name='" + dt_name.Replace("'", "''") + "' and " + dt_filter;
                            // A day with matching rows shows its row count. A day with none shows
                            // a non-breaking space, so the cell is not empty.
                            if (dv.Count > 0)
                            {
                                HtmlTableCell td = new HtmlTableCell();
                                td.Attributes.Add("class", "tbcell");
                                cellcount = 0;
                                cellcount = dv.Count;
                                string cell_html = "";

                                cell_html = "<div class=cellred>" + cellcount.ToString() + "</div>";
                                td.Controls.Add(new LiteralControl(cell_html));
                                row.Cells.Add(td);
                            }
                            else
                            {
                                HtmlTableCell td = new HtmlTableCell();
                                td.Attributes.Add("class", "tbcell");

                                td.Controls.Add(new LiteralControl("&nbsp;"));
                                row.Cells.Add(td);
                            }
                        }
                    }
                }
                tbl_cal.Rows.Add(row);
            }
        }
    }
}
