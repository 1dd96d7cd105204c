/*
 * Adds, edits or deletes a software record. Page_Load reads id from the query string. A positive
 * id puts the page in edit mode: the form is filled once from the database, and update and delete
 * are shown. Otherwise the page is in add mode. The id is read again on every request, postbacks
 * included, so the update and delete handlers act on the record named in the URL. Each write is
 * followed by a log entry and a result message.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using Helpdesk.BLL;


namespace Helpdesk.Helpdesk
{
    public partial class pc_addeditsoftware : System.Web.UI.Page
    {
        /// <summary>
        /// Zero means add mode; it stays 0 when the query has no id.
        /// </summary>
        private int id = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request.QueryString["id"] != null)
                id = int.Parse(Request.QueryString["id"]);

            if (!Page.IsPostBack)
            {

                 // The type list must be filled before RestoreSoft, which selects an entry by its
                 // text.
                 PCHelper.BindPcParam(this.ddl_types, "softtype");

            }

            if (id > 0)
            {

                // The record is loaded only on the first request, so values posted by the user are
                // not overwritten before the update handler reads them.
                if (!Page.IsPostBack)
                {
                    RestoreSoft(id);
                }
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


        /// <summary>
        /// 恢复原来资料
        /// </summary>
        public void RestoreSoft(int _id)
        {


            // _id is an int, so only digits are joined into the query.
            System.Data.SqlClient.SqlDataReader sdr = DBHelper.Instance.ExeDataReader(" select * from helpdesk_software where id=" + _id);
            sdr.Read();
            if (sdr.HasRows)
            {
                this.txt_softwarename.Text = sdr["softwarename"].ToString();


                this.txt_manufacturer.Text = sdr["manufacture"].ToString();
                this.txt_serialno.Text = sdr["serialno"].ToString();

                try
                {
                    // When no item has the stored text, IndexOf returns -1, which clears the
                    // selection. The empty catch ignores any error from setting the index.
                    this.ddl_types.SelectedIndex = this.ddl_types.Items.IndexOf(this.ddl_types.Items.FindByText(sdr["types"].ToString()));
                }
                catch { }


                this.txt_prezver1.Text = sdr["prev1"].ToString();
                this.txt_prezver2.Text = sdr["prev2"].ToString();

                // The stored date is shown as yyyy-MM-dd, the format the handlers below parse
                // back.
                this.txt_buydate.Text = DateTime.Parse(sdr["buydate"].ToString()).ToString("yyyy-MM-dd");

                this.txt_note.Text = sdr["notes"].ToString();


            }

            sdr.Close();


        }


        protected void softadd_Click(object sender, EventArgs e)
        {
            // An empty date box stores 1900-1-1; text in the box is parsed with DateTime.Parse,
            // which throws on invalid input.
            DateTime buydate = DateTime.Parse("1900-1-1");
            if (!string.IsNullOrEmpty(this.txt_buydate.Text))
            {
                buydate = DateTime.Parse(this.txt_buydate.Text);

            }

            // AddSoft returns the new record's id, which goes into the log text.
            object softid = PCHelper.AddSoft(this.txt_softwarename.Text, this.txt_manufacturer.Text, this.txt_serialno.Text, ddl_types.SelectedItem.Text, buydate, this.txt_prezver1.Text, this.txt_prezver2.Text, this.txt_note.Text, UserHelper.GetUserName);
            HelpdeskHelper.InsertLog("Software Add", UserHelper.GetUserName + "于" + DateTime.Now + " 添加了ID为" + softid + " 的软件", "");
            Helper.Result(this, "操作成功");
        }

        protected void updated_Click(object sender, EventArgs e)
        {
            // Same date rule as softadd_Click.
            DateTime buydate = DateTime.Parse("1900-1-1");
            if (!string.IsNullOrEmpty(this.txt_buydate.Text))
            {
                buydate = DateTime.Parse(this.txt_buydate.Text);

            }

            PCHelper.UpdateSoft(this.txt_softwarename.Text, this.txt_manufacturer.Text, this.txt_serialno.Text, ddl_types.SelectedItem.Text, buydate, this.txt_prezver1.Text, this.txt_prezver2.Text, this.txt_note.Text, UserHelper.GetUserName, id);
            HelpdeskHelper.InsertLog("Software Update", UserHelper.GetUserName + "于" + DateTime.Now + " 更新了ID为" + id + " 的软件", "");
            Helper.Result(this, "操作成功");
        }

        protected void del_Click(object sender, EventArgs e)
        {

            // id is an int, so the statement holds only digits after "id=".
            string sqlstr = "delete from helpdesk_software where id=" + id;
         
            DBHelper.Instance.ExeNonquery(sqlstr);

            HelpdeskHelper.InsertLog("Software Delete", UserHelper.GetUserName + "于" + DateTime.Now + " 删除了ID为" + id + " 的软件", "");
            Helper.Result(this, "操作成功");


        }

        protected void Button3_Click(object sender, EventArgs e)
        {


        }
    }
}
