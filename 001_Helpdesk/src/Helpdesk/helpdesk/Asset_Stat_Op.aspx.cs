/*
 * On a request with from=exe, counts helpdesk_asset rows whose usestatus is not '报废' and appends
 * that count with an empty note and the current server time to helpdesk_stat_logs. Rows with a
 * NULL usestatus fail the != test and are not counted.
 */
using System;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public class Asset_Stat_Op : System.Web.UI.Page
    {
        protected System.Web.UI.HtmlControls.HtmlForm form1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request["from"] == "exe")
            {
                string SQL = @" declare @c int 
select @c=COUNT(*) from helpdesk_asset where usestatus!='报废'
insert into helpdesk_stat_logs(count,note,date)values(@c,'',GETDATE())";
                DBHelper.Instance.ExeNonquery(SQL);
                Response.Write("更新成功");
            }
        }
    }
}
