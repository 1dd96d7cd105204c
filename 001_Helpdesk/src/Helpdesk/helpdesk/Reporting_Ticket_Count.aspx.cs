/*
 * Shows, for one month, how many helpdesk_lists rows each user in a support role handled, as a
 * grid that ReportingHelper.CountWeekAndDay writes into tbl_cal. First load fills the year list,
 * marks the current month and binds today's date. Month clicks and year changes rebuild the
 * month's first day from the selected year and the month kept in ViewState, then call Bind.
 * GetData runs three queries in one batch and puts the third query's single count into lbl_total.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;



namespace helpdesk.helpdesk
{
    public class Reporting_Ticket_Count : System.Web.UI.Page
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
            ((dynamic)Master).CurrentIndex = 3;
            if (!Page.IsPostBack)
            {
                int y = DateTime.Now.Year;
                int m = DateTime.Now.Month;
                
                // Stored so that a year change made before any month click can still rebuild the
                // date. The value is an int here and a string after a click, and ToString reads
                // both the same way.
                ViewState["month"] = m;
                ReportingHelper.InitYear(ddl_year);
                try
                {
                    // Setting SelectedValue to a year that is not in the list throws, and the
                    // empty catch then keeps whatever item the list selects by default.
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
            // The year comes from the list and the month from the button's CommandArgument, so
            // year Y with argument "3" parses to the first of March of Y.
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
            
            ReportingHelper.CountWeekAndDay(dt, ds.Tables[0], ds.Tables[1],tbl_cal);
        }
        public DataSet GetData(DateTime dt)
        {
            // For any day in March of year Y, today becomes "Y-3-1" and ttomorrow becomes
            // "Y-04-01", so the queries cover one calendar month.
            string today = dt.Year.ToString() + "-" + dt.Month.ToString() + "-1";
            DateTime tomorrow = DateTime.Parse(today);
            
            tomorrow = tomorrow.AddMonths(1);
            string ttomorrow = tomorrow.ToString("yyyy-MM-dd");
            
            // Lists each distinct display name of a user in the supporter, supervisor, manager or
            // administrators role, with the month's count of rows handled under that name; names
            // with no rows keep a null count.
            string sql_main = @" 
            
            select   U.name, count from 
(
 select distinct   displayname as name  from  users_users 
left join   users_usersinroles
on users_users.uid=users_usersinroles.uid where rolename in ('supporter','supervisor','manager','administrators')
) U left join
(  select   count(*) count, handleby as name  from  helpdesk_lists where handledate>'" + today + "' and handledate<='" + ttomorrow + "' group by handleby ) T on U.name=T.name     ";

            string sql_count = @"
select T.createdate, U.name from 
( select distinct displayname name    from  users_users 
left join   users_usersinroles
on users_users.uid=users_usersinroles.uid where rolename in ('supporter','supervisor','manager','administrators')
) U left join ( select  handleby as name, handledate as createdate from  helpdesk_lists    where handledate>='" + today + "' and handledate<'" + ttomorrow + "' ) T on U.name=T.name\r\n";

            string sql_total = " select  count(*) count   from helpdesk_lists where handledate>='" + today + "' and handledate<'" + ttomorrow + "'  and handleby is not null    ";

            DataSet ds = DBHelper.Instance.ExeDataSet(sql_main + " ; " + sql_count + " ; " + sql_total);
            lbl_total.Text = ds.Tables[2].Rows[0][0].ToString();
            return ds;
        }


    }
}
