/*
 * Shows helpdesk tickets on a DayPilot month calendar, each ticket drawn as a one-hour event at
 * its handle date and labeled with its title, next to a repeater of support staff with check
 * boxes. On first load the date box is set to the first of the current month, the staff list is
 * bound and GetDate loads that month's tickets. Button1 reloads by the date box, while checking
 * staff reloads by handler without any date filter. The pnl_sup panel is shown only when
 * HelpdeskHelper.IsSuper holds.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using Helpdesk.Model;
using Dorado.DBUtility;
using DayPilot.Web.Ui.Enums;
using DayPilot.Web.Ui.Events;
using DayPilot.Web.Ui;

namespace Helpdesk.Helpdesk
{
    public partial class AnswerCalendar : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                // The month is not zero-padded, so March gives text ending in "-3-01";
                // DateTime.Parse in GetDate reads it back.
                txt_data.Text = DateTime.Now.Year + "-" + DateTime.Now.Month + "-01";
                if (HelpdeskHelper.IsSuper)
                {
                    pnl_sup.Visible = true;
                }
                else
                {
                    pnl_sup.Visible = false;
                }
                GetUser();
                GetDate();
            }
        }

        public void GetDate()
        {


            // Each ticket joins to the user who handles it so that user's color comes with the
            // row; endtime is always one hour after handledate.
            string sql = @"

select helpdesk_lists.title as name , id, handledate as starttime ,   DateAdd(hh, 1, handledate)   as endtime,    handleby, color from helpdesk_lists  inner join users_users on users_users.uid=helpdesk_lists.handleid
";

            // With an empty date box no where clause is added and every ticket is returned.
            if (txt_data.Text != "")
            {
                DateTime dt22 = DateTime.Parse(txt_data.Text);
                // Whatever day is typed, the range starts on the first of that month and ends on
                // the first of the next; both bounds are inclusive, so a ticket handled exactly at
                // the midnight that starts the next month also appears.
                string firstday = dt22.Year + "-" + dt22.Month + "-01";
                DateTime temp = DateTime.Parse(firstday).AddMonths(1);
                sql += "  where handledate>='" + firstday + "' and handledate<='" + temp + "'";

            }



            DayPilotMonth1.DataSource = DBHelper.Instance.ExeDataSet(sql);



            DayPilotMonth1.DataBind();

        }

        protected void DayPilotCalendar1_BeforeEventRender(object sender, BeforeEventRenderEventArgs e)
        {

            TagCollection tc = e.Tag;

            // Uses the first tag value as the color; any exception from an unusable value is
            // swallowed, leaving the default colors.
            if (e.Tag.Count > 0)
            {
                try
                {
                    e.DurationBarColor = e.Tag[0];
                    e.BorderColor = e.Tag[0];
                    e.BackgroundColor = e.Tag[0];

                }
                catch
                {
                }
            }
        }


        public void GetUser()
        {
            // Lists only users holding the supporter, supervisor or manager role, sorted by name,
            // for the check-box repeater.
            string sql = @" 
        select username,uid,color,avtor from users_users where uid in (
        select uid from users_usersinroles where rolename  in ('supporter','supervisor','manager')
        ) order by username asc 
";

            rpt_user.DataSource = DBHelper.Instance.ExeDataSet(sql);
            rpt_user.DataBind();

        }

        protected void cb_user_check(object sender, EventArgs e)
        {
            string sql = "";
            string ids = "";
            // Header and footer items are skipped; each checked box contributes the uid kept in
            // its ToolTip, and a ToolTip that is not an integer is ignored.
            foreach (RepeaterItem item in rpt_user.Items)
            {
                if (item.ItemType == ListItemType.AlternatingItem || item.ItemType == ListItemType.Item)
                {
                    CheckBox cb_user = (CheckBox)item.FindControl("cb_user");
                    int uid;
                    if (cb_user.Checked && int.TryParse(cb_user.ToolTip, out uid))
                    {
                        ids += uid + ",";
                    }
                }

            }
            // For checked uids 3 and 7 the list is "3,7," and trimming gives "3,7"; only the
            // trailing comma can occur, since each id is written before its comma.
            if (!string.IsNullOrEmpty(ids))
            {
                if (ids.StartsWith(","))
                {
                    ids = ids.Substring(1, ids.Length - 1);
                }
                if (ids.EndsWith(","))
                {
                    ids = ids.Substring(0, ids.Length - 1);
                }
                sql = @"
        
 select helpdesk_lists.title as name , id, handledate as starttime ,   DateAdd(hh, 1, handledate)   as endtime,    handleby, color from helpdesk_lists  inner join users_users on users_users.uid=helpdesk_lists.handleid
 where    helpdesk_lists.handleid  in (" + ids + ")   ";
                DayPilotMonth1.DataSource = DBHelper.Instance.ExeDataSet(sql);



                DayPilotMonth1.DataBind();


            }
            else
            {
                // With nothing checked the user list is rebound and the calendar keeps its current
                // data.
                GetUser();
            }

        }

        protected void rpt_user_ItemCommand(object source, RepeaterCommandEventArgs e)
        {

        }

        /// <summary>
        /// Month-view counterpart of the handler above; it sets only the background color from the
        /// first tag.
        /// </summary>
        protected void DayPilotCalendar1_BeforeEventRender(object sender, DayPilot.Web.Ui.Events.Month.BeforeEventRenderEventArgs e)
        {
            TagCollection tc = e.Tag;


            if (e.Tag.Count > 0)
            {
                try
                {
                    e.BackgroundColor = e.Tag[0];

                }
                catch
                {
                }
            }
        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            GetDate();
        }
    }
}
