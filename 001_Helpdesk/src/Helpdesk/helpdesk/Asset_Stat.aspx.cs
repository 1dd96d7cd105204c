/*
 * Shows up to 1000 helpdesk_stat_logs rows, newest first, with the returned row count in
 * lbl_total. A request with op=save writes the data value into the note of the row with the given
 * id and ends the response without rendering. Any other request records the user id and name, sets
 * the master index and binds on the first load; paging and ReBind re-run the full query.
 */
using DNHelper;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk
{
    public class Asset_Stat : System.Web.UI.Page
    {
        protected Label lbl_total;
        protected ListView lv_lists;
        protected DataPager DataPager1;

        public int _uid = 0;
        public string _username = "";
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request["op"] == "save")
            {
                string data = Request["data"];
                string id = Request["id"];
                // A missing id becomes DBNull; the condition id=NULL matches no row, so nothing is
                // updated.
                SqlParameter[] p = new SqlParameter[] { new SqlParameter("@data", data), new SqlParameter("@id", (object)id ?? DBNull.Value) };
                DBHelper.Instance.ExeNonquery("update helpdesk_stat_logs set note=@data where id=@id", p);
                Response.End();

            }
            else
            {
                _uid = UserHelper.GetUserId;
                _username = UserHelper.GetUserName;
                if ((dynamic)Master != null)
                {
                    ((dynamic)Master).CurrentIndex = 20;
                }
                if (!Page.IsPostBack)
                {
                    Bind();
                }

            }
        }
        public void Bind()
        {
            string sql = "  select top 1000 * from helpdesk_stat_logs where 1=1 ";
            sql += " order by id desc ";
            DataSet set = DBHelper.Instance.ExeDataSet(sql);
            // The number of rows returned, capped at 1000 by top 1000, not the table's full size.
            lbl_total.Text = set.Tables[0].Rows.Count.ToString();
            lv_lists.DataSource = set;
            lv_lists.DataBind();
        }

        protected void lv_lists_PagePropertiesChanging(object sender, System.Web.UI.WebControls.PagePropertiesChangingEventArgs e)
        {
            DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
            Bind();
        }
        protected void ReBind(object sender, EventArgs e)
        {
            Bind();
        }
    }
}
