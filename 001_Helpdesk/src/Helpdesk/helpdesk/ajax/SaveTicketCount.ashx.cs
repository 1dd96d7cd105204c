/*
 * Records who handles a ticket in helpdesk_lists and how long they spend, according to the t
 * parameter. "init" assigns the ticket to the current user, starts its timer and adds a reply
 * naming that user. "stop" stores the hours elapsed since starttime, and "save" stores an hour
 * value sent by the client. Any other t does nothing.
 */
using System;
using System.Globalization;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;

namespace helpdesk.helpdesk.ajax
{
    public class ajax_count : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string id = Request["id"];
            string typess = Request["t"];
            string _sql = "";
            string username = UserHelper.GetUserName;
            int userid = UserHelper.GetUserId;
            string nowdate = DateTime.Now.ToString();
            if (typess == "init")
            {
                // Single quotes in the user name are doubled before it is embedded; id goes
                // through int.Parse, which throws on a non-number before anything runs.
                _sql = " update helpdesk_lists set handleby='" + (username ?? "").Replace("'", "''") + "', handleid=" + userid + ", starttime=getdate() where id=" + int.Parse(id);



                // The update and the insert run as one batch. replydate is the web server's local
                // time as text, while starttime comes from the database clock.
                _sql = _sql + " insert into helplist_reply(ticketid,contents,replydate,replyuser,replyuserid) values (" + int.Parse(id) + ",'" + (username ?? "").Replace("'", "''") + "跟进了此问题','" + nowdate + "','" + (username ?? "").Replace("'", "''") + "'," + userid + ");";

                DBHelper.Instance.ExeNonquery(_sql);
            }
            else if (typess == "stop")
            {
                // Whole minutes are divided by 60.0 and rounded to one decimal; for example, 95
                // minutes gives 1.6.
                _sql = " update helpdesk_lists set hour=ROUND( DATEDIFF(MINUTE,starttime,getdate())/60.0 , 1) where id=" + int.Parse(id);
                DBHelper.Instance.ExeNonquery(_sql);
            }
            else if (typess == "save")
            {
                string ht = Request["v"];
                // The value is parsed and printed with the invariant culture, so 1.5 stays 1.5 in
                // the SQL whatever the server culture is; an unparsable value throws.
                _sql = " update helpdesk_lists set hour=" + decimal.Parse(ht, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) + " where id=" + int.Parse(id);
                DBHelper.Instance.ExeNonquery(_sql);
            }
        }
    }
}
