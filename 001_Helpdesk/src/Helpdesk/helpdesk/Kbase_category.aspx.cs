/*
 * Edits one knowledge category picked by the id in the query string, after CheckRight has let the
 * user through. On first load it builds the parent list as a level tree from all categories,
 * removes the category itself so that it cannot be chosen as its own parent, and fills in the
 * stored fields. Saving checks the name and writes all four fields back by id.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI.WebControls;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 知识分类 (helpdesk_kbcategory) 的修改, 由 kbase_catlist 的树进入: 名称, 上级分类 (0 为根), 排序, 权限 (note: 可阅读的角色)
    /// </summary>
    public class Kbase_category : Poweruserbasepage
    {
        protected TextBox catname;
        protected DropDownList parentid;
        protected TextBox orderid;
        protected TextBox note;
        protected Button btn_save;

        int id = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            CheckRight();
            // int.Parse throws when id is missing or not a number, and because this runs on every
            // load, postbacks need the id too.
            id = int.Parse(Request.QueryString["id"]);
            if (!Page.IsPostBack)
            {
                DataTable dt = DBHelper.Instance.ExeDataSet(" select * from helpdesk_kbcategory ").Tables[0];
                CategoryHelper.CreateLevelDropDown(parentid, dt);
                parentid.Items.Remove(parentid.Items.FindByValue(id.ToString()));
                // id is already an int, so the filter string is well-formed; if no row matches,
                // the loop does nothing and the fields stay empty.
                foreach (DataRow dr in dt.Select("id=" + id))
                {
                    catname.Text = dr["catname"].ToString();
                    // The stored parent id must be a value in the list built above, or setting
                    // SelectedValue throws.
                    parentid.SelectedValue = dr["parentid"].ToString();
                    orderid.Text = dr["orderid"].ToString();
                    note.Text = dr["note"].ToString();
                }
            }
        }

        protected void btn_save_Click(object sender, EventArgs e)
        {
            if (catname.Text.Trim() == "")
            {
                Helper.Result(this, "请输入名称");
                return;
            }
            int order;
            // TryParse sets order to 0 when the text is empty or not a number, so a bad order
            // value saves as 0 rather than failing.
            int.TryParse(orderid.Text, out order);
            // The parent value comes from the list built on first load, so int.Parse sees one of
            // its item values.
            DBHelper.Instance.ExeNonquery("update helpdesk_kbcategory set catname=@catname, parentid=@parentid, orderid=@orderid, note=@note where id=@id",
                new SqlParameter("@catname", catname.Text.Trim()), new SqlParameter("@parentid", int.Parse(parentid.SelectedValue)),
                new SqlParameter("@orderid", order), new SqlParameter("@note", note.Text.Trim()), new SqlParameter("@id", id));
            Helper.Result(this, "操作成功", "kbase_catlist.aspx");
        }
    }
}
