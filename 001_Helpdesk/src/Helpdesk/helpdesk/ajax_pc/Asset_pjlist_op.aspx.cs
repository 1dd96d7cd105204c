/*
 * Bulk-edits one column of the helpdesk_asset_pj rows listed in ids. On first load, the t query
 * value names the column and the drop-down is filled with its choices: department paths from v_ou
 * for dept, otherwise PCHelper.BindPcParam values, plus a discard-reason list for usestatus. On
 * submit, the chosen text goes into column t and the comment is appended to note. When the choice
 * is '报废', the discard date and reason are stored too, and the parent window is then sent back to
 * the list.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
namespace helpdesk.helpdesk.ajax_pc
{
    public class pjlist_op : System.Web.UI.Page
    {
        protected System.Web.UI.WebControls.DropDownList ddl_oplist;
        protected System.Web.UI.WebControls.TextBox txt_discarddate;
        protected System.Web.UI.WebControls.TextBox txt_comm;
        protected System.Web.UI.WebControls.PlaceHolder ph_discard;
        protected System.Web.UI.WebControls.Repeater rpt_discardreason;
        protected System.Web.UI.WebControls.Button btnsubmit;

        /// <summary>
        /// t is read on every load, including postbacks, so the click handler, which runs after
        /// Page_Load, sees the same column name.
        /// </summary>
        string t = "";

        protected void Page_Load(object sender, EventArgs e)
        {
            U.CheckRight();
            t = Request.QueryString["t"];
            // Values longer than 21 characters are cut to their first 20; for example, 25
            // characters become 20, while exactly 21 are kept.
            if (t != null && t.Length > 21)
            {
                t = t.Substring(0, 20);
            }
            if (!this.Page.IsPostBack)
            {
                if (!string.IsNullOrEmpty(t))
                {
                    // The discard date defaults to today in yyyy-MM-dd form.
                    txt_discarddate.Text = System.DateTime.Today.ToString("yyyy-MM-dd");
                    if (t == "dept")
                    {
                        DataSet dts = DBHelper.Instance.ExeDataSet("select fullpath from v_ou order by fullpath asc ");
                        ddl_oplist.DataSource = dts;
                        ddl_oplist.DataTextField = "fullpath";
                        ddl_oplist.DataBind();
                        // Returning here keeps the department list from being replaced by
                        // BindPcParam.
                        return;
                    }
                    Helpdesk.BLL.PCHelper.BindPcParam(ddl_oplist, t);
                    if (t == "usestatus")
                    {
                        ph_discard.Visible = true;
                        rpt_discardreason.DataSource = DBHelper.Instance.ExeDataSet(" SELECT  paramname  FROM  helpdesk_asset_param  where types='discardreason' ");
                        rpt_discardreason.DataBind();
                    }
                }
            }

        }

        protected void btnsubmit_Click(object sender, EventArgs e)
        {
            int user_id = UserHelper.GetUserId;
            string user_name = UserHelper.GetUserName;
            string ids = Server.UrlDecode(Request.QueryString["ids"]);
            ids = Helper.FormatIds(ids);

            string _reason = ddl_oplist.SelectedItem.Text;

            // t becomes a column name in the SQL, so anything other than letters, digits and
            // underscore ends the click without changes.
            if (!Regex.IsMatch(t ?? "", "^[A-Za-z0-9_]+$"))
                return;

            string _sql = "";
            // Column t receives the chosen item's text, not its value, and the comment is appended
            // to note on every listed id.
            _sql = " update helpdesk_asset_pj set  note=note+'" + txt_comm.Text.Replace("'", "''") + "', " + t + " ='" + _reason.Replace("'", "''") + "' where  id in (" + ids + ")";

            DBHelper.Instance.ExeNonquery(_sql);

            // The discard fields are written only when the selected value is '报废'; the same
            // comment is then stored as discardreason as well.
            if (ddl_oplist.SelectedValue == "报废")
            {
                _sql = " update helpdesk_asset_pj set opdate=getdate(), discarddate='" + txt_discarddate.Text.Replace("'", "''") + "',   discardreason ='" + txt_comm.Text.Replace("'", "''") + "' where  id in (" + ids + ")";
                DBHelper.Instance.ExeNonquery(_sql);

            }

            Helper.Refresh("pc_");
            // Client script sends the parent window back to ../Asset_pj_List.aspx once the updates
            // are done.
            this.Page.RegisterClientScriptBlock("closes", "<script>  parent.location = '../Asset_pj_List.aspx';    </script>");
        }

    }
}
