/*
 * Lets a user in the Supporter role change a ticket's three-level category. On first load it reads
 * the ticket's stored category ids and works down the levels in order. It fills the first list and
 * selects its stored value, then fills the second list from the first and selects its value, then
 * does the same for the third. Changing a higher list rebinds every list below it. Saving writes
 * the id and display text of all three selections and the current handler, then closes the parent
 * window's layer dialogs.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Data.SqlClient;
using Helpdesk.BLL;

namespace helpdesk.m
{
    public partial class ChangeCat : System.Web.UI.Page
    {
        /// <summary>
        /// Ticket id, set on every request including postbacks, because the save handler reads it
        /// to key its update.
        /// </summary>
        public int id = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            // The role check runs before anything else; a user without the role is redirected and
            // no data is read.
            if (!UserHelper.IsInAnyRoles(HelpdeskConst.Supporter))
            {
                Response.Redirect("../deny.aspx");
                return;
            }
            // int.Parse throws when the id parameter is missing or not numeric.
            id = int.Parse(Request.QueryString["id"]);

            if (!Page.IsPostBack)
            {
                // Clearing every selection first means each later Selected = true call leaves a
                // single selected item per list.
                ddl_category1.SelectedIndex = -1;
                ddl_category2.SelectedIndex = -1;
                ddl_category3.SelectedIndex = -1;

                DataSet ds = DBHelper.Instance.ExeDataSet("select category1id,category2id,category3id from helpdesk_lists where id=" + id.ToString());
                // Rows[0] throws when no ticket has this id.
                DataRow dr = ds.Tables[0].Rows[0];

                try
                {
                    BindCategory();
                }
                catch
                {
                    Helper.Result(this.Page, "绑定一级分类出错");
                }

                try
                {
                    // FindByValue returns null when the stored id is not among the bound items,
                    // and the empty catch then leaves the default selection.
                    ddl_category1.Items.FindByValue(dr["category1id"].ToString()).Selected = true;
                }
                catch { }

                try
                {
                    // Takes the first list as its source, so it must run after the first list's
                    // stored value is selected.
                    BindCategory2();
                }
                catch
                {
                    Helper.Result(this.Page, "绑定二级分类出错");
                }
                try
                {
                    ddl_category2.Items.FindByValue(dr["category2id"].ToString()).Selected = true;
                }
                catch { }


                try
                {
                    // Same order rule one level down: the second list's selection is set just
                    // above.
                    BindCategory3();
                }
                catch
                {
                    Helper.Result(this.Page, "绑定三级分类出错");
                }
                try
                {
                    ddl_category3.Items.FindByValue(dr["category3id"].ToString()).Selected = true;
                }
                catch {  }
            }
        }

        public void BindCategory()
        {
            Helpdesk.BLL.CategoryHelper.BindCategory1(ddl_category1);
        }

        public void BindCategory2()
        {
            Helpdesk.BLL.CategoryHelper.BindSubCategory(ddl_category1, ddl_category2);
        }

        public void BindCategory3()
        {
            Helpdesk.BLL.CategoryHelper.BindSubCategory(ddl_category2, ddl_category3);
        }

        /// <summary>
        /// Rebinds both lower levels so the third list follows the new second-level contents;
        /// failures are ignored.
        /// </summary>
        protected void ddl_category1_SelectedIndexChanged(object sender, EventArgs e)
        {

            try
            {
                BindCategory2();
                BindCategory3();
            }
            catch { }
        }

        protected void ddl_category2_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                BindCategory3();
                
            }
            catch { }
        }
        protected void btn_reply_Click(object sender, EventArgs e)
        {

            // Each level stores both its id and its display text, copied from the selected items
            // at save time.
            string sql = " update helpdesk_lists set category1id=@category1id, category1name=@category1name"
                         + ", category2id=@category2id, category2name=@category2name"
                        + ",category3id=@category3id, category3name=@category3name"
                        + ", handleid=@handleid, handledate=getdate(),  handleby=@handleby where id=@id";
            SqlParameter[] parameters = new SqlParameter[]{
                         new SqlParameter("@category1id", ddl_category1.SelectedItem.Value)
                        ,new SqlParameter("@category1name", ddl_category1.SelectedItem.Text)
                        ,new SqlParameter("@category2id", ddl_category2.SelectedItem.Value)
                        ,new SqlParameter("@category2name", ddl_category2.SelectedItem.Text)
                        ,new SqlParameter("@category3id", ddl_category3.SelectedItem.Value)
                        ,new SqlParameter("@category3name", ddl_category3.SelectedItem.Text)
                        ,new SqlParameter("@handleid", UserHelper.GetUserId)
                        ,new SqlParameter("@handleby", UserHelper.GetUserName)
                        ,new SqlParameter("@id", id)
                    };

            DBHelper.Instance.ExeNonquery(sql, parameters);
            // The script calls layer.closeAll on the parent window, so this page is expected to
            // run inside a frame of a page that has layer loaded.
            string s = "<script>   parent.layer.closeAll(); </script>";
            Page.RegisterClientScriptBlock("exess", s);

        }
    }
}
