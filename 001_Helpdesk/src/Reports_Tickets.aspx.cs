/*
 * Builds three ticket report queries for one month (or all months) and, optionally, one
 * technician, and stores their SQL text in the hidden fields sCmd1 to sCmd3 before rebinding the
 * three grids. Access to page 102 is checked on every load. The category and status queries each
 * add a row with an empty name, counting tickets whose category or status id is 0. The month and
 * user drop-downs are filled only on the first request, after the criteria have been built from
 * their current selection; postbacks reuse the chosen values.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using System.Web.UI.DataVisualization.Charting;

using Resources;

public partial class ReportTickets : BasePage
{
    protected void Page_Load(object sender, EventArgs e) {
        if (User.Identity.IsAuthenticated == false) {
            Response.Redirect("LoginPage.aspx");
        }

        if (CRoles.ValidateAccess(
            GLOBAL.GetObjectInt(Session["RoleID"]), // must be session
            0,
            102,
            0,
            1
            ) == false) {
            Response.Redirect("Default.aspx");
        }

        // refresh the result
        int nMonthId = GLOBAL.GetObjectInt(Month.SelectedValue);
        // The month value packs year and month as year*100+month, so 202403 splits into nYear 2024
        // and nMonth 3. The "All" entry has the value 0, which skips the date condition.
        int nYear = nMonthId / 100;
        int nMonth = nMonthId % 100;
        string sCriteria = "";
        if (nMonthId > 0) {
            // The clause ends with " and " so the org-unit condition from GetOrgUnitQuery can
            // follow it. With no month chosen, only that condition is used.
            sCriteria = " DATEPART(yy, TICKET_DATE) = " + nYear.ToString() + "  and DATEPART(mm, TICKET_DATE) = " + nMonth.ToString() + " and ";
            // For Oracle, the DATEPART calls are swapped for to_char/to_number by text
            // substitution on the built clause.
            if (GLOBAL.m_bOracle) {
                sCriteria = sCriteria.Replace("DATEPART(yy, TICKET_DATE)", "to_number(to_char(TICKET_DATE, 'yy'))");
                sCriteria = sCriteria.Replace("DATEPART(mm, TICKET_DATE)", "to_number(to_char(TICKET_DATE, 'mm'))");
            }
            }
            sCriteria += GLOBAL.GetOrgUnitQuery(GLOBAL.GetCurrentOrgUnit(), "TICKET", false, false);
            string sUserCriteria = "";
            int nUserId = GLOBAL.GetObjectInt(UserList.SelectedValue);
            if (nUserId > 0) {
                // A technician id of 0, which comes from the blank first entry, adds no user
                // filter.
                sUserCriteria = " and TICKET_ADMIN_ID = " + nUserId.ToString();
            }

            // technician by resolution time
            sCmd1.Value = "select DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED) - (DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED) % 24) as ITEMS1, count(*) as VALUES1 from TTicket left join TSla on " + GLOBAL.MakeBitand("SLA_FLAGS", 1, 1) + " and SLA_CATEGORY_ID = TICKET_CATEGORY_ID where DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED) > 0  and " + sCriteria + sUserCriteria + " group by DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED) - (DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED) % 24) order by ITEMS1 desc";
            // sCmd1 groups overdue tickets by how many hours after the SLA resolution deadline
            // they were closed, rounded down to whole days. For example, 50 hours late gives 50 -
            // 50 % 24 = 48. Only tickets closed after the deadline pass the > 0 test.
            if (GLOBAL.m_bOracle == true)
            {
                // The expression ending in "% 24" is replaced first. Replacing the bare DATEDIFF
                // expression first would rewrite the text inside it, and the modulo form would no
                // longer match.
                sCmd1.Value = sCmd1.Value.Replace("DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED) % 24", "mod(ROUND((TICKET_DATECLOSED - TICKET_DATE + SLA_RESOLUTIONTIME/24) * 24, 0), 24)");
                sCmd1.Value = sCmd1.Value.Replace("DATEDIFF(HH, DATEADD(HH, SLA_RESOLUTIONTIME, TICKET_DATE), TICKET_DATECLOSED)", "ROUND((TICKET_DATECLOSED - TICKET_DATE + SLA_RESOLUTIONTIME/24) * 24, 0)");
            }
            // technician by category
            sCmd2.Value = "select ITEMCATEGORY_NAME as ITEMS1, count(*) as VALUES1, sum(COMMENT_FLAGS) as MINUTES from TTicket inner join TItemCategory on ITEMCATEGORY_ID = TICKET_CATEGORY_ID left join TComment on COMMENT_ENTITY_ID = TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)TComment.ENTITY_TYPE.ENTITY_TICKET).ToString() + " where " + sCriteria + sUserCriteria + " group by ITEMCATEGORY_NAME union all select '' as ITEMS1, count(*) as VALUES1, sum(COMMENT_FLAGS) as MINUTES from TTicket left join TComment on COMMENT_ENTITY_ID = TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)TComment.ENTITY_TYPE.ENTITY_TICKET).ToString() + " where " + sCriteria + " and TICKET_CATEGORY_ID = 0" + sUserCriteria;
            // technician by status
            sCmd3.Value = "select ITEMSTATUS_NAME as ITEMS1, count(*) as VALUES1, sum(COMMENT_FLAGS) as MINUTES from TTicket inner join TItemStatus on ITEMSTATUS_ID = TICKET_STATUS_ID left join TComment on COMMENT_ENTITY_ID = TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)TComment.ENTITY_TYPE.ENTITY_TICKET).ToString() + " where " + sCriteria + sUserCriteria + " group by ITEMSTATUS_NAME union all select '' as ITEMS1, count(*) as VALUES1, sum(COMMENT_FLAGS) as MINUTES from TTicket left join TComment on COMMENT_ENTITY_ID = TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)TComment.ENTITY_TYPE.ENTITY_TICKET).ToString() + " where " + sCriteria + " and TICKET_STATUS_ID = 0" + sUserCriteria;

            // the first time
            if (IsPostBack == false) {
                // title
                (ListHeader1.FindControl("Title") as Label).Text = GLOBAL.GetSiteMapLabel(102);
                // convert the columns to upper case
                GLOBAL.MakeColumnsUpper(GridView1);
                GLOBAL.MakeColumnsUpper(GridView2);
                GLOBAL.MakeColumnsUpper(GridView3);

                // search combo box for month
                Month.DataValueField = "ID1";
                Month.DataTextField = "TEXT1";
                if (GLOBAL.m_bOracle == true) {
                    Month.DataSource = GLOBAL.GetMyDataSet("select distinct to_char(TICKET_DATE, 'yyyy') || '/' || to_char(TICKET_DATE, 'mm') as TEXT1, to_number(to_char(TICKET_DATE, 'yyyy')) * 100 || to_char(TICKET_DATE, 'mm') as ID1 from TTicket order by ID1");
                } else {
                    // Each option's text reads like "2024/3" and its value like 202403, the form
                    // that is split into year and month above.
                    Month.DataSource = GLOBAL.GetMyDataSet("select distinct CONVERT(varchar, DATEPART(yy, TICKET_DATE), 20) + '/' + CONVERT(varchar, DATEPART(mm, TICKET_DATE), 20) as TEXT1, DATEPART(yy, TICKET_DATE) * 100 + DATEPART(mm, TICKET_DATE) as ID1 from TTicket order by ID1");
                }
                Month.DataBind();
                // The "All" entry is inserted after DataBind so that it stays first with the value
                // 0 and the bound data does not replace it.
                Month.Items.Insert(0, Resource.All);
                Month.Items[0].Value = "0";

                // search combo box for user
                UserList.DataValueField = "USER_ID";
                UserList.DataTextField = "USER_USERNAME";
                UserList.DataSource = GLOBAL.GetUserList(false);
                UserList.DataBind();
                // A blank entry with the value 0 stands for no technician filter.
                UserList.Items.Insert(0, "");
                UserList.Items[0].Value = "0";
            }
            
            // refresh the data
            GridView1.DataBind();
            GridView2.DataBind();
            GridView3.DataBind();
        }
}
