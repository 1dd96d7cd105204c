/*
 * Supporter dashboard that lists tickets newest first in a paged ListView. Users can filter by
 * contact name, age, status and a title keyword. Bind rebuilds the query text from the current
 * filter controls on first load, on the search button and on every page change.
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
using Helpdesk.BLL;
namespace helpdesk.m
{
    public partial class Dashboard : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            if (!Page.IsPostBack)
            {
                // The role check sits inside the first-load branch, so it runs only on the initial
                // GET.
                if (!UserHelper.IsInAnyRoles(HelpdeskConst.Supporter))
                {
                    Response.Redirect("../deny.aspx");
                }
                Bind();
            }
        }

        protected void Button3_Click(object sender, EventArgs e)
        {
            Bind();
        }

        protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            // The pager is moved to the requested page first; false stops it from binding on its
            // own, and Bind then rebinds the list.
            DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows,false);
            Bind();
        }


        public void Bind()
        {
            // With 1=1 in place, each filter can be appended with a leading and.
            string sql = "  select  id,status, category1name,contactname,title from helpdesk_lists  where  1=1  ";

           
                if (txt_contanctname.Text != "")
                {
                    // Quotes are doubled to keep the text inside the literal. No wildcards are
                    // added, so the whole name must match unless the user types %.
                    sql = sql + " and contactname like '" + txt_contanctname.Text.Replace("'", "''") + "' ";
                }

              
            

            if (rbl_date.SelectedItem.Value == "yestoday")
            {
                // "yestoday" reaches back two days from midnight today, "week" seven and "month"
                // thirty. The date is written into the literal in the server culture's format.
                sql = sql + " and  createdate>='" + DateTime.Today.AddDays(-2) + "'";
            }

            if (rbl_date.SelectedItem.Value == "week")
            {
                sql = sql + " and  createdate>='" + DateTime.Today.AddDays(-7) + "'";
            }

            if (rbl_date.SelectedItem.Value == "month")
            {
                sql = sql + " and  createdate> '" + DateTime.Today.AddDays(-30) + "'";
            }


            // "all" adds no status filter.
            if (rbl_types.SelectedItem.Value == "all")
            {

            }


            if (rbl_types.SelectedItem.Value == "unsolved")
            {
                sql = sql + " and status='unsolved'  ";
            }

            if (rbl_types.SelectedItem.Value == "solved")
            {
                sql = sql + " and status='solved'  ";
            }

            if (rbl_types.SelectedItem.Value == "pending")
            {
                sql = sql + " and status='pending'  ";
            }

            if (txt_key.Text != "")
            {
                sql = sql + " and  title like '%" + txt_key.Text.Replace("'", "''") + "%' ";
            }

            sql = sql + "    order by id desc ";
                // Lower-cases the whole statement and removes the words update, insert, delete and
                // select wherever they appear, including inside search text. The leading select
                // removed here is put back on the next line.
                sql = sql.ToLower().Replace("update", "").Replace("insert", "").Replace("delete", "").Replace("select", "");
            lv_lists.DataSource = DBHelper.Instance.ExeDataSet("select " + sql);
            lv_lists.DataBind();

        }


        
    }
}
