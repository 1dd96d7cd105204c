/*
 * Builds the helpdesk dashboard's summary counts on the first request. One batched SQL text
 * returns seven single-value result sets, and each is read back by position into a hyperlink
 * label. PopUp then decides whether to show the overdue-ticket popup. Postbacks skip all of this
 * and keep the label text already on the page.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;
using DotNet.Utilities;
using DNHelper;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
public partial class Dashboard : System.Web.UI.Page
{

   

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {

          
            int userid = UserHelper.GetUserId;
            string strsql = "";
            // The statements must stay in this order, because ds.Tables[n] below is matched to the
            // nth SELECT. Inserting or removing a query shifts every label after it. The current
            // user id is written directly into the text of the per-user queries.
            strsql = @"

/*0.获取总问题数*/ 
select count(*) from helpdesk_lists  


/* 1.我处理的*/ 
  select  count(distinct(ticketid)) from helplist_reply   where replyuserid=" + userid +@";



/* 2.等待我解决的*/ 
 select count(*) c  from v_tickets left join helphesk_categories
      on v_tickets.category2id=helphesk_categories.id 
         where uids like '%;" +userid +@";%' and status<>'solved' ;

 
/* 3.指派给我的*/ 
 select  count(distinct(tid)) from helpdesk_assigntome   where  touid="+userid+@"  ; 
 

/* 4.5.获取分配给我的任务*/ 
 select count(*) c from helpdesk_assigntome  where touid="+userid+@"
 select count(*) c from helpdesk_assigntome  where touid=" +userid+@" and isread=0
 
/* 6.获取我分配的任务*/ 
select count(*) c from helpdesk_iassign  where fromuid="+userid+@"
  
";

            DataSet ds = DBHelper.Instance.ExeDataSet(strsql);





            // Table 0 is the count of every row in helpdesk_lists, not filtered by user.
            DataTable dt = ds.Tables[0];
            hl_total.Text = dt.Rows[0][0].ToString();


            DataTable dt2 = ds.Tables[1];
            hl_solved.Text = "0";
            hl_unsolved.Text = "0";
            hl_assigntome.Text= "0";
            hl_solved.Text = ds.Tables[1].Rows[0][0].ToString();

            hl_unsolved.Text = ds.Tables[2].Rows[0][0].ToString();

            hl_assigntome.Text = ds.Tables[3].Rows[0][0].ToString();

           


            DataTable dt3 = ds.Tables[4];
            hl_assignme.Text = dt3.Rows[0][0].ToString();
            DataTable dt31= ds.Tables[5];
            // Table 5 counts the unread assignments, while table 4 counts all assignments. Any
            // unread one appends the unread icon to the count, so 3 assigned with 1 unread shows
            // "3" followed by the image markup.
            int ccc = int.Parse(dt31.Rows[0][0].ToString());
            if (ccc > 0)
            {
                hl_assignme.Text += "<img src=../images/unread.png border=0px>";
            }

            // Table 6 counts rows in helpdesk_iassign that the current user sent.
            DataTable dt4 = ds.Tables[6];
            hl_iassign.Text = dt4.Rows[0][0].ToString();
         

            PopUp();
           
            



        }



    }


    /// <summary>
    /// Counts tickets whose SLA date has passed, whose status is still unsolved and which are not
    /// closed. Super users count all of them. Everyone else counts only tickets whose category's
    /// uids list contains ";id;". The popup is shown only when the count is above zero.
    /// </summary>
    public void PopUp()
    {
      string  strsql;
        if (HelpdeskHelper.IsSuper)
        {
             strsql = "select count(*) from helpdesk_lists where  sladate<'" + DateTime.Now + "'" +"  and status='unsolved' and isclose=0 ";

        }
        else
        {
            // uids is matched as a semicolon-delimited list, so user 5 matches ";5;" but not
            // ";15;".
            strsql = @"  select count(*) from helpdesk_lists left join helphesk_categories
      on helpdesk_lists.category1id=helphesk_categories.id where   sladate<'" + DateTime.Now + "' and   status='unsolved' and isclose=0 and  (uids like '%;" + UserHelper.GetUserId + ";%')    ";
       }



        

        int ccnt = 0;
        ccnt = int.Parse(DBHelper.Instance.ExeScalar(strsql).ToString());


        if (ccnt > 0)
        {
            popupWin.Title = "事件提醒";

            popupWin.Visible = true;
            popupWin.Message = "您好：当前有<b style='color:red'>" + ccnt + "</b> 问题已经超期，请尽快解决。如不需提醒，请关闭此问题。";


        }
        else
        {
            popupWin.Visible = false;
        }
    }
    protected void Page_PreRender(object sender, EventArgs e)
    {
        Bind();
    }



    protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
    {


    }

    public void Bind()
    {

    }

}
}
