/*
 * Lists stock-out records by joining helpdesk_asset_ck_lists with its detail rows and filtering on
 * the search fields. Bind adds one condition for each non-empty field and binds the result to
 * lv_lists. Bind runs on the first load, on search, and whenever DataPager1 changes page.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using DNHelper;
using Helpdesk.BLL;
using Helpdesk.Model;

namespace helpdesk.helpdesk
{
    public class Asset_CK_Details : System.Web.UI.Page
    {
        protected DropDownList ddl_optype;
        protected TextBox txt_code;
        protected TextBox txt_name;
        protected TextBox txt_orderno;
        protected TextBox txt_from1;
        protected TextBox txt_to1;
        protected Button btn_search;
        protected ListView lv_lists;
        protected DataPager DataPager1;

        protected void Page_Load(object sender, EventArgs e)
        {
            // The master is reached through dynamic so its CurrentIndex can be set to 57, which
            // highlights this page's menu entry.
            dynamic myMaster = this.Master;
            myMaster.CurrentIndex = 57;

            if (!this.Page.IsPostBack)
            {
                Bind();
            }
        }

        public void Bind()
        {
            // "where 1=1" lets each optional filter below begin with "and".
            string sql = @" select id, optype, lydisplayname,lydept, lyloginname, orderno, proname,procode,num,intro,cdate  from helpdesk_asset_ck_lists inner join helpdesk_asset_ck_details
on helpdesk_asset_ck_lists.id=helpdesk_asset_ck_details.sid where 1=1";

            if (ddl_optype.SelectedValue != "")
            {
                // Each text filter doubles single quotes before it is placed inside a quoted SQL
                // literal.
                sql += " and optype='" + ddl_optype.SelectedValue.Replace("'", "''") + "' ";
            }

            if (txt_code.Text != "")
            {
                // Matching against the joined name and code text finds input that falls in either
                // column or spans both.
                sql += " and proname+procode like '%" + txt_code.Text.Replace("'", "''") + "%'";
            }

            if (txt_name.Text != "")
            {
                sql += " and lydisplayname+lyloginname like '%" + txt_name.Text.Replace("'", "''") + "%'";
            }

            if (txt_orderno.Text != "")
            {
                sql += " and helpdesk_asset_ck_lists.orderno like '%" + txt_orderno.Text.Replace("'", "''") + "%' ";
            }

            if (txt_from1.Text != "")
            {
                sql += " and helpdesk_asset_ck_lists.createdate>='" + txt_from1.Text.Replace("'", "''") + "' ";
            }

            if (txt_to1.Text != "")
            {
                // The end date becomes an exclusive bound on the next day, so rows from any time
                // on the end day itself are included. DateTime.Parse throws on text that is not a
                // date.
                sql += " and helpdesk_asset_ck_lists.createdate<'" + DateTime.Parse(txt_to1.Text).AddDays(1) + "' ";
            }
            lv_lists.DataSource = DBHelper.Instance.ExeDataSet(sql);
            lv_lists.DataBind();
        }

        protected void btn_search_Click(object sender, EventArgs e)
        {
            Bind();
        }
        /// <summary>
        /// The pager's properties are set first with databind false, and then Bind reloads the data
        /// for the new page.
        /// </summary>
        protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            //set current page startindex, max rows and rebind to false
            DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);

            //rebind List View
            Bind();
        }

    }
}
