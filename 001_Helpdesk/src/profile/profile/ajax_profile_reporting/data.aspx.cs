/*
 * Serves chart data as JSON for the helpdesk statistics pages, where t picks a query over
 * helpdesk_lists for the year given in year. It offers per-year counts by category and by
 * department, monthly counts by category, and per-handler counts, monthly counts and summed hours
 * restricted to users in four support roles. Single-series cases break out to a shared
 * run-and-serialise step at the end. Monthly cases return name/value/group objects, and the
 * department case folds everything after the top seven into one extra entry.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

using System.Collections.Generic;

namespace profile.profile.ajax_profile_reporting
{
    public partial class data : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // Number of departments shown individually in the department pie; the rest are summed
            // into one entry.
            int shownum = 7;
            

            string sql = "";

            string t = Request["t"];

            string year = Request["year"];

            string dt1 = Request["dt1"];

            string dt2 = Request["dt2"];
            DataSet ds = new DataSet();

            switch (t)
            {
                case "intro_pie_cat":
                    // year goes through int.Parse, so a missing or non-numeric year throws before
                    // any query runs.
                    sql = "select category1name as name, COUNT(*) as value  from helpdesk_lists where YEAR(createdate)=" + int.Parse(year) + "  group by category1name  order by value desc ";
                    break;
                case "intro_pie_dept":
                    sql = "  select   contactdept as name, COUNT(*) value  from helpdesk_lists  where YEAR(createdate)=" + int.Parse(year) + "  group by contactdept  order by  value  desc   ";

                    ds = DBHelper.Instance.ExeDataSet(sql);

                    //按老板要求，只显示7个，其余合并为其它
                    if (ds.Tables[0].Rows.Count <= shownum)
                    {
                        // Seven or fewer departments are sent as they are, with no extra combined
                        // entry.
                        Response.Write(JsonHelper.DateTableToJson(ds.Tables[0]));
                        return;
                    }

                    int i = 0;
                    int othervalue = 0;

                    List<__item> list = new List<__item>();
                    // Rows arrive sorted by count descending, so the first seven are the largest.
                    // With counts 50,40,30,20,10,8,5,3,2, the first seven are listed and the
                    // combined entry gets 3+2 = 5.
                    foreach (DataRow r in ds.Tables[0].Rows)
                    {
                        if (i < shownum)
                        {
                            __item t1 = new __item();
                            t1.name = r["name"].ToString();
                            t1.value = int.Parse(r["value"].ToString());
                            list.Add(t1);
                        }
                        else
                        {
                            othervalue += int.Parse(r["value"].ToString());
                        }

                        i++;
                    }

                    __item t2 = new __item();
                    // In this branch at least eight rows exist and each count is at least 1, so
                    // the combined entry is never zero.
                    t2.name = "其它";
                    t2.value = othervalue;
                    list.Add(t2);


                    Response.Write(Newtonsoft.Json.JsonConvert.SerializeObject(list));

                    return ;

                case "intro_month":
                    // Grouped by category and month but sorted by month only, so the order of
                    // categories within a month is left to the database.
                    sql = " select  MONTH(createdate) as [name] ,  COUNT(*) value , category1name as [group] from  helpdesk_lists \r\nwhere YEAR(createdate)=" + int.Parse(year) + "   group by category1name , MONTH(createdate)  ORDER BY   MONTH(createdate) asc ";



                    ds = DBHelper.Instance.ExeDataSet(sql);
                    List<object> ilist = new List<object>();
                    foreach (DataRow r in ds.Tables[0].Rows)
                    {
                        // name gets the month suffix 月 appended, so month 3 becomes "3月"; value
                        // and group pass through as raw column values.
                        object tt = new
                        {
                            name = r["name"]?.ToString() + "月",
                            value = r["value"],
                            group = r["group"]
                        };

                       
                        ilist.Add(tt);
                    }


                    Response.Write(Newtonsoft.Json.JsonConvert.SerializeObject(ilist));

                    return;

                case "support_count":
                    // Counts only tickets handled in that year by someone whose display name
                    // matches a user in one of the four listed roles; the match is on display
                    // name, not uid.
                    sql = "select handleby as name, COUNT(*) as value  from helpdesk_lists where YEAR(handledate)=" + int.Parse(year) +
                    @" 
and handleby in ( select displayname from users_users  inner join users_usersinroles  on users_users.uid=users_usersinroles.uid where rolename in ('administrators','manager','supervisor','supporter') )
group by handleby  order by value desc";
                    break;
                case "support_count_month":
                    sql = @"select  MONTH(handledate) as [name] ,  COUNT(*) value , handleby as [group] from  helpdesk_lists where YEAR(handledate)=" + int.Parse(year) + @"  
and handleby in ( select displayname from users_users  inner join users_usersinroles  on users_users.uid=users_usersinroles.uid where rolename in ('administrators','manager','supervisor','supporter') )

group by handleby , MONTH(handledate)  ORDER BY   MONTH(handledate) asc";



                    ds = DBHelper.Instance.ExeDataSet(sql);
                    List<object> iilist = new List<object>();
                    foreach (DataRow r in ds.Tables[0].Rows)
                    {
                        object tt = new
                        {
                            name = r["name"]?.ToString() + "月",
                            value = r["value"],
                            group = r["group"]
                        };


                        iilist.Add(tt);
                    }


                    Response.Write(Newtonsoft.Json.JsonConvert.SerializeObject(iilist));

                    return;

                case "support_during":
                    // hour is cast to a decimal with no fraction digits before summing, so each
                    // row contributes a whole number.
                    sql = "select handleby as name, SUM(CAST(hour AS decimal(9,0)))  as value  from helpdesk_lists where YEAR(handledate)=" + int.Parse(year) +
@"
and handleby in ( select displayname from users_users  inner join users_usersinroles  on users_users.uid=users_usersinroles.uid where rolename in ('administrators','manager','supervisor','supporter') )

group by handleby  order by SUM(CAST(hour AS decimal(9,0)))  desc ";
                    break;
                case "support_during_month":
                    sql = @"select  MONTH(handledate) as [name] , SUM(CAST(hour AS decimal(9,0)))  value , handleby as [group] from  helpdesk_lists where YEAR(handledate)=" + int.Parse(year) + @" 
and handleby in ( select displayname from users_users  inner join users_usersinroles  on users_users.uid=users_usersinroles.uid where rolename in ('administrators','manager','supervisor','supporter') )

group by handleby , MONTH(handledate)  ORDER BY   MONTH(handledate) asc";


                    ds = DBHelper.Instance.ExeDataSet(sql);
                    List<object> iiilist = new List<object>();
                    foreach (DataRow r in ds.Tables[0].Rows)
                    {
                        object tt = new
                        {
                            name = r["name"]?.ToString() + "月",
                            value = r["value"],
                            group = r["group"]
                        };


                        iiilist.Add(tt);
                    }


                    Response.Write(Newtonsoft.Json.JsonConvert.SerializeObject(iiilist));

                    return;



            }

            // Reached by intro_pie_cat, support_count and support_during, whose queries end in
            // break; an empty result is answered with [].
            ds = DBHelper.Instance.ExeDataSet(sql);
            if (ds.Tables[0].Rows.Count > 0)
            {
                Response.Write(JsonHelper.DateTableToJson(ds.Tables[0]));
            }
            else
            {
                Response.Write("[]");
            }
        }
    }

    /// <summary>
    /// Name/value pair used by the department pie, so the combined entry can sit in the same list
    /// as the top rows.
    /// </summary>
    public class __item
    {
        public string name;
        public int value;
    }
}
