/*
 * Add, edit and delete form for one row of helpdesk_pc_asset. The id query parameter chooses the
 * mode: a positive id loads that asset and shows the update and delete buttons, otherwise only add
 * is shown. The id is parsed on every request, postbacks included, so the delete and update
 * handlers act on the same record that was loaded. Each write goes through a BLL helper or direct
 * SQL, then records a log entry and shows a result message.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace Helpdesk.Helpdesk
{
    public partial class pc_addeditasset : System.Web.UI.Page
    {
        /// <summary>
        /// Zero means add mode; it is reset from the query string on each request because page
        /// instances do not survive between requests.
        /// </summary>
        private int id = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request.QueryString["id"] != null)
            {
                // A non-numeric id makes int.Parse throw, so the page fails rather than falling
                // back to add mode.
                id = int.Parse(Request.QueryString["id"]);
            }
            if (!Page.IsPostBack)
            {
                // Dropdowns are filled before RestoreAsset because it selects items by their text.
                global::Helpdesk.BLL.PCHelper.BindPcParam(ddl_usestatus, "usestatus");
                global::Helpdesk.BLL.PCHelper.BindPcParam(ddl_types, "assettype");
                if (id > 0)
                {
                    RestoreAsset(id);
                    btn_add.Visible = false;
                    btn_del.Visible = true;
                    btn_update.Visible = true;
                }
                else
                {
                    btn_add.Visible = true;
                    btn_del.Visible = false;
                    btn_update.Visible = false;
                }
            }
        }
        /// <summary>
        /// Leaves the form for the asset list without saving.
        /// </summary>
        protected void Button3_Click(object sender, EventArgs e)
        {


            Response.Redirect("Pc_listasset.aspx");
        }


        public void RestoreAsset(int _id)
        {
            // Read is called once and HasRows checked; when no row matches, the fields stay blank
            // and the reader is still closed.
            SqlDataReader reader = DBHelper.Instance.ExeDataReader(@" select * from helpdesk_pc_asset where id=" + _id);
            reader.Read();

            if (reader.HasRows)
            {

                txt_assetname.Text = reader["assetname"].ToString();
                txt_manufacturer.Text = reader["manufacture"].ToString();
                txt_serialno.Text = reader["serialno"].ToString();
                try
                {
                    // Type and status are matched by display text; the try blocks stop a failed
                    // match from aborting the load. The type list is locked only after its match
                    // succeeds.
                    this.ddl_types.SelectedIndex = this.ddl_types.Items.IndexOf(this.ddl_types.Items.FindByText(reader["types"].ToString()));
                    ddl_types.Enabled = false;
                }
                catch { }


                try
                {
                    this.ddl_usestatus.SelectedIndex = this.ddl_usestatus.Items.IndexOf(this.ddl_usestatus.Items.FindByText(reader["usestatus"].ToString()));
                }
                catch { }
                txt_storein.Text = reader["storein"].ToString();
                this.txt_prezver1.Text = reader["prev1"].ToString();
                this.txt_prezver2.Text = reader["prev2"].ToString();
                // Stored dates are reformatted to yyyy-MM-dd, dropping the time part.
                this.txt_buydate.Text = DateTime.Parse(reader["buydate"].ToString()).ToString("yyyy-MM-dd");
                this.txt_expiredate.Text = DateTime.Parse(reader["expiredate"].ToString()).ToString("yyyy-MM-dd");
                this.txt_note.Text = reader["notes"].ToString();
            }
            reader.Close();
        }


        protected void Button1_Click(object sender, EventArgs e)
        {
            // 1900-1-1 is the value saved when a date box is left empty.
            DateTime buydate = DateTime.Parse("1900-1-1");
            DateTime expiredate = DateTime.Parse("1900-1-1");
            if (!string.IsNullOrEmpty(this.txt_buydate.Text))
            {
                buydate = DateTime.Parse(this.txt_buydate.Text);
            }
            if (!string.IsNullOrEmpty(this.txt_expiredate.Text))
            {
                expiredate = DateTime.Parse(this.txt_expiredate.Text);
            }
            // Type and status are saved by their display text, the same text RestoreAsset matches
            // on.
            object oo = global::Helpdesk.BLL.PCHelper.AddAsset(this.txt_assetname.Text, this.txt_manufacturer.Text, this.txt_serialno.Text, buydate, expiredate, ddl_types.SelectedItem.Text, this.ddl_usestatus.SelectedItem.Text, this.txt_storein.Text, this.txt_prezver1.Text, this.txt_prezver2.Text, this.txt_note.Text, UserHelper.GetUserName);
            global::Helpdesk.BLL.HelpdeskHelper.InsertLog("Asset Add", UserHelper.GetUserName + "于" + DateTime.Now + " 添加了ID为" + id + " 的资材", "");
            Helper.Result(this, "操作成功");
        }
        protected void del_Click(object sender, EventArgs e)
        {
            // The id is an int parsed from the query string, so only a number is placed in the
            // statement; the delete button is shown only in edit mode.
            string sql = "delete from helpdesk_pc_asset where id=" + id;
            DBHelper.Instance.ExeNonquery(sql);
            global::Helpdesk.BLL.HelpdeskHelper.InsertLog("Asset Delete", UserHelper.GetUserName + "于" + DateTime.Now + " 删除了ID为" + id + " 的资材", "");
            Helper.Result(this, "操作成功");
        }
        protected void updated_Click(object sender, EventArgs e)
        {
            DateTime buydate = DateTime.Parse("1900-1-1");
            DateTime expiredate = DateTime.Parse("1900-1-1");
            if (!string.IsNullOrEmpty(this.txt_buydate.Text))
            {
                buydate = DateTime.Parse(this.txt_buydate.Text);
            }
            if (!string.IsNullOrEmpty(this.txt_expiredate.Text))
            {
                expiredate = DateTime.Parse(this.txt_expiredate.Text);
            }
            // The current id from the query string identifies the row to update.
            global::Helpdesk.BLL.PCHelper.UpdateAsset(this.txt_assetname.Text, this.txt_manufacturer.Text, this.txt_serialno.Text, buydate, expiredate, ddl_types.SelectedItem.Text, this.ddl_usestatus.SelectedItem.Text, this.txt_storein.Text, this.txt_prezver1.Text, this.txt_prezver2.Text, this.txt_note.Text, UserHelper.GetUserName, this.id);
            global::Helpdesk.BLL.HelpdeskHelper.InsertLog("Asset Update", UserHelper.GetUserName + "于" + DateTime.Now + " 更新了ID为" + id + " 的资材", "");
            Helper.Result(this, "操作成功");
        }
    }
}
