/*
 * Shows seven small tables about helpdesk_lists rows created in the last seven days: top three
 * contacts, top three departments, top three first-level categories, the three rows with the most
 * hours, counts by submission channel, counts by method and counts per handler. It runs on every
 * load, postbacks included, and binds each result table to its grid by position.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;

namespace helpdesk.helpdesk
{
    public class Reporting_Tip : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.GridView gv_user;
        protected System.Web.UI.WebControls.GridView gv_dept;
        protected System.Web.UI.WebControls.GridView gv_cat;
        protected System.Web.UI.WebControls.GridView gv_hour;
        protected System.Web.UI.WebControls.GridView gv_sub;
        protected System.Web.UI.WebControls.GridView gv_method;
        protected System.Web.UI.WebControls.GridView gv_count;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 42;

            String sql="";
            // Every statement filters with datediff(day, createdate, GETDATE()) <= 7, which counts
            // day boundaries crossed, so rows from today and the seven previous calendar days are
            // included.
            sql = " select  top 3  contactname 姓名, COUNT(*)   报修个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7   group by contactname order by COUNT(*) desc ";
            sql += "   select  top 3   contactdept 姓名, COUNT(*) 报修个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7   group by contactdept order by COUNT(*) desc   ";
            sql += "  select  top 3   category1name 报修类别, COUNT(*) 报修个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7   group by category1name order by COUNT(*) desc    ";
            sql += " select  top 3  title 姓名, hour 花费时间  from helpdesk_lists where datediff(day,createdate,GETDATE())<=7   order by  CAST(hour AS decimal(9,0)) desc  ";
            // The channel rows are told apart only by marker text in the title; titles carrying
            // neither marker count as online submissions.
            sql += @"
select 'Helpdesk在线提交' as 报修方式 , COUNT(*) as 个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7  and (title not like '%手机提交%') and (title not like '%邮件提交%')
union 
select '手机提交' as 报修方式, COUNT(*)  as 个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7  and title like '%手机提交%'
union
select '邮件提交' as 报修方式 ,  COUNT(*)  as 个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7  and title like '%邮件提交%'


";

            sql += " select  method as 解决方式 , COUNT(*)  as 个数   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7  and method is not null  group  by method";
            sql += "   select   handleby 工程师, COUNT(*) 处理数量   from helpdesk_lists where datediff(day,createdate,GETDATE())<=7   group by handleby   ";
            // The batch goes to Helper.GetCache under the key "some", and the seven result tables
            // must stay in this order for the grid bindings below.
            DataSet full = Helper.GetCache("some",sql) as DataSet;

            gv_user.DataSource = full.Tables[0];
            gv_user.DataBind();
            gv_dept.DataSource = full.Tables[1];
            gv_dept.DataBind();
            gv_cat.DataSource = full.Tables[2];
            gv_cat.DataBind();
            gv_hour.DataSource = full.Tables[3];
            gv_hour.DataBind();
            gv_sub.DataSource = full.Tables[4];
            gv_sub.DataBind();
            gv_method.DataSource = full.Tables[5];
            gv_method.DataBind();
            gv_count.DataSource = full.Tables[6];
            gv_count.DataBind();
        }//end load

    }
}
