/*
 * Lists assets from helpdesk_asset except one usestatus value, filtered by status, type, last
 * check result, expiry window and keyword. The list is paged by DataPager1, whose page size is
 * kept in a cookie. Page_Load first serves an op=save request that writes a note and ends the
 * response. Otherwise it sets the master menu index and, on first load, fills the dropdowns and
 * binds. Every filter change, search, page change and delete calls Bind, which rebuilds the SQL
 * from the current control values and rebinds the whole result.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using System.IO;
using System.Data;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public partial class Pc_Pd : System.Web.UI.Page
    {
        public int _uid = 0;
        public string _username = "";

        protected void Page_Load(object sender, EventArgs e)
        {
            // Background save: writes data into note for the asset row given by id and ends the
            // response before any page setup or rendering.
            if (Request["op"] == "save")
            {
                string code = Request["data"];
                string cid = Request["id"];

                SqlParameter[] sp1 = new SqlParameter[] {
                                    new SqlParameter("@data", code),
                                    new SqlParameter("@id", cid),
                                    };
                DBHelper.Instance.ExeNonquery(" update helpdesk_asset set note=@data where id=@id", sp1);
                Response.End();
            }

            _uid = UserHelper.GetUserId;
            _username = UserHelper.GetUserName;
            dynamic v = this.Master;
            if (v != null) v.CurrentIndex = 78;



            if (!Page.IsPostBack)
            {
                PCHelper.BindPcParam(ddl_usetype, "usetype");
                //分页控件
                string[] ss = File.ReadAllLines(Server.MapPath("~/app_data/count.txt"));
                // Each line of count.txt becomes one page-size option.
                foreach (string v1 in ss)
                {
                    ddl_count.Items.Add(v1);
                }
                // A saved count cookie takes precedence; without it, the dropdown's current text
                // sets the page size. A non-numeric value makes int.Parse throw.
                if (Request.Cookies["count"] != null)
                {
                    string a1 = Request.Cookies["count"].Value;
                    DataPager1.PageSize = int.Parse(a1);
                    ddl_count.Text = a1;
                }
                else
                {
                    DataPager1.PageSize = int.Parse(ddl_count.Text);
                }



                Bind();

            }
        }

        public void Bind()
        {
            // Purchase and expiry dates in year 1900 come back as null, so they display empty.
            string strsql = @"  select id,code, name ,usestatus,
usetype,supplyname, displayname , enduser username,
 (case when year(purchasedate)=1900 then null else purchasedate end)   purchasedate ,
 (case when year(expiredate)=1900 then null else expiredate end)   expiredate ,
amount, lastpdresult, note, scandate from helpdesk_asset where usestatus<>'报废'
     ";

            if (ddl_usestatus.SelectedItem.Value != "")
            {
                strsql = strsql + " and  usestatus='" + ddl_usestatus.SelectedValue.Replace("'", "''") + "' ";
            }
            if (ddl_usetype.SelectedItem.Value != "")
            {
                strsql = strsql + " and  usetype='" + ddl_usetype.SelectedValue.Replace("'", "''") + "' ";
            }
            if (ddl_pdresult.SelectedItem.Value != "")
            {
                strsql = strsql + " and  lastpdresult='" + ddl_pdresult.SelectedValue.Replace("'", "''") + "' ";
            }
            // Expiry windows are month offsets from now: 1 is now to one month ahead, 2 is one to
            // two months, 3 is two to three months, -1 is already past. On the 10th, option 2
            // keeps dates from the 10th of next month through the 10th of the month after.
            if (rbl_expstatus.SelectedValue == "1")
            {
                strsql += " and expiredate >= DATEADD(m,0,getdate())  and expiredate <= DATEADD(m,1,getdate()) ";
            }
            if (rbl_expstatus.SelectedValue == "2")
            {
                strsql += " and expiredate >= DATEADD(m,1,getdate())  and expiredate <= DATEADD(m,2,getdate()) ";
            }
            if (rbl_expstatus.SelectedValue == "3")
            {
                strsql += " and expiredate >= DATEADD(m,2,getdate())  and expiredate <= DATEADD(m,3,getdate()) ";
            }
            if (rbl_expstatus.SelectedValue == "-1")
            {
                strsql += " and expiredate < getdate() ";
            }


            // The keyword may appear anywhere in name, code, displayname and enduser joined by
            // spaces.
            if (txt_key.Text != "")
            {
                strsql = strsql + " and  name+' '+' '+code+' '+displayname+' '+enduser  like '%" + txt_key.Text.Replace("'", "''") + "%' ";
            }
            strsql += " order by id desc ";




            DataSet ds = DBHelper.Instance.ExeDataSet(strsql);

            // The total counts every matching row, not just the shown page, because DataPager1
            // pages over the full bound DataSet.
            this.lbl_total.Text = ds.Tables[0].Rows.Count.ToString();


            lv_lists.DataSource = ds;
            lv_lists.DataBind();

        }

        /// <summary>
        /// Pager properties are set before rebinding, since the list is filled again from the
        /// database on each postback.
        /// </summary>
        protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            this.DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
            this.Bind();
        }

        protected void ReBind(object sender, EventArgs e)
        {
            Bind();
        }

        /// <summary>
        /// hf_ids is read from the raw form; each comma-separated entry is trimmed and parsed to
        /// int, so "3, 7,,9" becomes 3,7,9, and a non-numeric entry throws before the delete runs.
        /// </summary>
        protected void lb_del_Click(object sender, EventArgs e)
        {
            string ids = Request["hf_ids"];
            ids = string.Join(",", (ids ?? "").Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(s => int.Parse(s.Trim())));

            DBHelper.Instance.ExeNonquery(" delete from helpdesk_asset where id in (" + ids + ")");

            Bind();
        }

        protected void btn_search_Click(object sender, EventArgs e)
        {
            Bind();
        }

        /// <summary>
        /// Stores the chosen size in a cookie with path "/" that lasts a year, so the next first
        /// load reads it back.
        /// </summary>
        protected void ddl_count_SelectedIndexChanged(object sender, EventArgs e)
        {
            HttpCookie aCookie = new HttpCookie("count");
            aCookie.Value = ddl_count.Text;
            aCookie.Path = "/";
            aCookie.Expires = DateTime.Now.AddYears(1);
            Response.Cookies.Add(aCookie);


            DataPager1.PageSize = int.Parse(ddl_count.Text);
            Bind();
        }

        protected void rbl_expstatus_SelectedIndexChanged(object sender, EventArgs e)
        {
            Bind();
        }
    }
}
