/*
 * Builds a per-user report of how many tickets and e-mails each user answered as admin, optionally
 * limited to one month. On every request Page_Load checks sign-in and page access, reads the Month
 * selection and builds the report query into sCmd1. On the first request only, it sizes the grids
 * and fills the Month and UserList drop-downs. It then rebinds both grids.
 */
using System;
using System.Net.Mail;
using System.Web;
using System.Web.Profile;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Web.UI.DataVisualization.Charting;
using System.Drawing.Imaging;
using System.DirectoryServices;
using System.Xml.XPath;
using System.Security.Principal;
using FredCK.FCKeditorV2;
using System.Data.SqlClient;
using Lucene.Net.QueryParsers;
using Microsoft.Office.Interop.Word;
using System.Linq;

public partial class ReportUserAnswers : BasePage, System.Web.SessionState.IRequiresSessionState
{
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.User.Identity.IsAuthenticated)
        {
            // Response.Redirect(string) ends the response, so an anonymous user never reaches the
            // query code below.
            Response.Redirect("LoginPage.aspx");
        }
        // The page opens only for roles that have full access to this report; all others are sent
        // to the default page.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, EN.PAGE.REPORT_USER_ANSWER, 0, (int)EN.ACCESS.FULL))
        {
            Response.Redirect("Default.aspx");
        }

        // Month values are encoded as year*100+month. For example, 202403 gives nYear 2024 and
        // nMonth 3. The "All" item has value 0, which leaves both filters empty.
        int nMonthYear = GLOBAL.GetObjectInt(Month.SelectedValue);
        int nYear = nMonthYear / 100;
        int nMonth = nMonthYear % 100;

        // Set queries filters
        string sMonthFilter = "";
        string sMonthFilterEmail = "";
        if (nMonthYear > 0)
        {
            // Each filter begins with "and" because it is appended to a left join's ON condition.
            // A user with no rows in that month still joins, with nulls, and is then dropped by
            // the having clause.
            sMonthFilter = "and DATEPART(yy, TICKET_DATE) = " + nYear.ToString() + "  and DATEPART(mm, TICKET_DATE) = " + nMonth.ToString();
            sMonthFilterEmail = "and DATEPART(yy, EMAIL_DATE) = " + nYear.ToString() + " and DATEPART(mm, EMAIL_DATE) = " + nMonth.ToString();
            // Oracle has no DATEPART, so the same year and month tests are rewritten with to_char
            // and to_number.
            if (GLOBAL.m_bOracle)
            {
                sMonthFilter = sMonthFilter.Replace("DATEPART(yy, TICKET_DATE)", "to_number(to_char(TICKET_DATE, 'yyyy'))");
                sMonthFilter = sMonthFilter.Replace("DATEPART(mm, TICKET_DATE)", "to_number(to_char(TICKET_DATE, 'mm'))");
                sMonthFilterEmail = sMonthFilterEmail.Replace("DATEPART(yy, EMAIL_DATE)", "to_number(to_char(EMAIL_DATE, 'yyyy'))");
                sMonthFilterEmail = sMonthFilterEmail.Replace("DATEPART(mm, EMAIL_DATE)", "to_number(to_char(EMAIL_DATE, 'mm'))");
            }
        }
        // sFilter starts empty and is extended by AppendFilter and by the org-unit condition for
        // the USER alias. It is placed after both joins, before the group by.
        string sFilter = "";
        GLOBAL.AppendFilter(ref sFilter);
        sFilter = sFilter + GLOBAL.GetOrgUnitQuery(GLOBAL.GetCurrentOrgUnit(), "USER", false, false);
        // Joining both tickets and e-mails to the same user multiplies rows, so each count takes
        // its distinct ids.
        sCmd1.Value = "select USER_ID, USER_USERNAME as ITEMS1, count(distinct T.TICKET_ID) as VALUES1, "
            + "count(distinct E.EMAIL_ID) as VALUES2 from TUser U "
            + " left join TTicket T on TICKET_ADMIN_ID = U.USER_ID " + sMonthFilter
            + " left join TEmail E on EMAIL_ADMIN_ID = U.USER_ID " + sMonthFilterEmail
            + sFilter
            + " group by USER_ID, USER_USERNAME having count(T.TICKET_ID) > 0 or count(E.EMAIL_ID) > 0 order by VALUES1 desc";

        // Set-up runs only on the first request. On postbacks the Month selection made by the user
        // is kept and read above.
        if (!IsPostBack)
        {
            Label Title = (Label)ListHeader1.FindControl("Title");
            Title.Text = GLOBAL.GetSiteMapLabel(EN.PAGE.REPORT_USER_ANSWER);

            int nUsersCount = GLOBAL.SqlGetNumber("select count(*) from TUser");
            // Page size equals the row count, so each grid shows all rows on one page. A count of
            // zero becomes 1 because a page size must be positive.
            GridView1.PageSize = (nUsersCount > 0) ? nUsersCount : 1;
            int nEmailsCount = GLOBAL.SqlGetNumber("select count(*) from TEmail");
            GridView2.PageSize = (nEmailsCount > 0) ? nEmailsCount : 1;

            GLOBAL.MakeColumnsUpper(GridView1);
            GLOBAL.MakeColumnsUpper(GridView2);

            Month.DataValueField = "ID1";
            Month.DataTextField = "TEXT1";
            if (GLOBAL.m_bOracle)
            {
                // ID1 uses the same year*100+month encoding that the filter decodes, and ordering
                // by it lists months chronologically.
                Month.DataSource = GLOBAL.GetMyDataSet("select distinct to_char(TICKET_DATE, 'yyyy') || '/' || to_char(TICKET_DATE, 'mm') as TEXT1, to_number(to_char(TICKET_DATE, 'yyyy')) * 100 + to_char(TICKET_DATE, 'mm') as ID1 from TTicket union select distinct to_char(EMAIL_DATE, 'yyyy') || '/' || to_char(EMAIL_DATE, 'mm') as TEXT1, to_number(to_char(EMAIL_DATE, 'yyyy')) * 100 + to_char(EMAIL_DATE, 'mm') as ID1 from TEmail order by ID1");
            }
            else
            {
                Month.DataSource = GLOBAL.GetMyDataSet("select distinct CONVERT(varchar, DATEPART(yy, TICKET_DATE), 20) + '/' + CONVERT(varchar, DATEPART(mm, TICKET_DATE), 20) as TEXT1, DATEPART(yy, TICKET_DATE) * 100 + DATEPART(mm, TICKET_DATE) as ID1 from TTicket union select distinct CONVERT(varchar, DATEPART(yy, EMAIL_DATE), 20) + '/' + CONVERT(varchar, DATEPART(mm, EMAIL_DATE), 20) as TEXT1, DATEPART(yy, EMAIL_DATE) * 100 + DATEPART(mm, EMAIL_DATE) as ID1 from TEmail order by ID1");
            }
            Month.DataBind();
            // The "All" item is inserted after DataBind, since binding replaces the item list.
            Month.Items.Insert(0, Resources.Resource.All);
            Month.Items[0].Value = "0";

            UserList.DataValueField = "USER_ID";
            UserList.DataTextField = "USER_USERNAME";
            UserList.DataSource = GLOBAL.GetUserList(false);
            UserList.DataBind();
            // An empty entry with value 0 heads the user list.
            UserList.Items.Insert(0, "");
            UserList.Items[0].Value = "0";

            GLOBAL.SetCurrentDropDownListItem2(UserList, Session["UserID"], 128);
        }

        // Both grids rebind on every request, after sCmd1 has been rebuilt for the current month.
        GridView1.DataBind();
        GridView2.DataBind();
    }
}
