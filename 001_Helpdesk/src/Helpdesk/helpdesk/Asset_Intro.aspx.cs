/*
 * Fills an asset dashboard on first load. GetExpire runs a batch of four COUNT queries and puts
 * each single-value result set into a label. GetPcTotal pivots asset counts per department by use
 * status and binds them to rpt_pc. Neither runs on postbacks. uid is read on every request.
 */
using Helpdesk.BLL;
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public class Asset_Intro : System.Web.UI.Page
    {
        protected HiddenField hf_gb;
        protected HiddenField hf_normal;
        protected Repeater rpt_pc;
        protected Label lbl_1;
        protected Label lbl_2;
        protected Label lbl_3;
        protected Label lbl_0;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 1;

            uid = UserHelper.GetUserId;
           
            if (!Page.IsPostBack)
            {
                GetPcTotal();
                GetExpire();
            }
        }

        public void GetExpire()
        { 
            // The batch returns four result sets in this order: due within the next month, due in
            // one to two months, due in two to three months, and already past expiredate. Every
            // query skips rows whose usestatus equals the literal. The month windows use inclusive
            // bounds at both ends, so a date exactly one month ahead is counted in both the first
            // and second windows.
            string s =@"
select COUNT(*) from helpdesk_asset where usestatus<>'报废' and expiredate >= DATEADD(m,0,getdate())  and expiredate <= DATEADD(m,1,getdate())  
 
select COUNT(*) from helpdesk_asset where  usestatus<>'报废' and expiredate >= DATEADD(m,1,getdate())  and expiredate <= DATEADD(m,2,getdate())   
select COUNT(*) from helpdesk_asset where  usestatus<>'报废' and expiredate >= DATEADD(m,2,getdate())  and expiredate <= DATEADD(m,3,getdate()) 
select COUNT(*) from helpdesk_asset where  usestatus<>'报废' and   expiredate < getdate()
";
            DataSet ds = DBHelper.Instance.ExeDataSet(s);
            // Tables[0] to Tables[3] follow the SELECT order above, so reordering the batch swaps
            // the labels; lbl_0 takes the already-expired count.
            lbl_1.Text = ds.Tables[0].Rows[0][0].ToString();
            lbl_2.Text = ds.Tables[1].Rows[0][0].ToString();
            lbl_3.Text = ds.Tables[2].Rows[0][0].ToString();
            lbl_0.Text = ds.Tables[3].Rows[0][0].ToString();


        }
        public string usetype = "";

        public void GetPcTotal()
        {
            // PIVOT turns each of the four listed usestatus values into a column of per-department
            // counts. Statuses outside that list are not shown, and a department with no rows of a
            // status gets 0.
            string s = @"
   
 SELECT Dept as 部门 , 在用,  在库,  调拨 ,报废 
 From
 (  
select  Dept, UseStatus  from helpdesk_asset    ) as TB
 PIVOT(Count(UseStatus)  FOR UseStatus IN  (在用, 在库,调拨,报废))  T2
  order by dept asc 
";
            DataSet ds = DBHelper.Instance.ExeDataSet(s);
            rpt_pc.DataSource = ds;
            rpt_pc.DataBind();

        }
        public int uid = 0;

        public string th_titles ="";

        public string columns ="";
    }
}
