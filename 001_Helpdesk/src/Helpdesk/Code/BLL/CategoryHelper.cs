/*
 * Reads the three-level helphesk_categories tree, where top-level rows have parentid 0. It fills
 * drop-down lists from the tree, one level at a time or as one indented list, and inserts new
 * categories. It also builds a SQL condition that limits knowledge-base categories to those the
 * current user's role may see, based on each category's note.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI.WebControls;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 工单分类 (helphesk_categories, 三级: parentid) 与知识库分类 (helpdesk_kbcategory)
    /// </summary>
    public class CategoryHelper
    {
        public static DataTable GetTopCategory()
        {
            return GetSubCategory(0);
        }

        public static DataTable GetSubCategory(int parentid)
        {
            return DBHelper.Instance.ExeDataSet("select * from helphesk_categories where parentid=@parentid order by orderid asc, id asc",
                new SqlParameter("@parentid", parentid)).Tables[0];
        }

        /// <summary>
        /// When the level has no rows, a blank item with value "0" is added, so the list always has
        /// a selection and code reading it gets 0 for "none".
        /// </summary>
        private static void Fill(DropDownList ddl, DataTable dt)
        {
            ddl.Items.Clear();
            foreach (DataRow dr in dt.Rows)
            {
                ddl.Items.Add(new ListItem(dr["catname"].ToString(), dr["id"].ToString()));
            }
            if (ddl.Items.Count == 0)
            {
                ddl.Items.Add(new ListItem("", "0"));
            }
        }

        public static void BindCategory1(DropDownList ddl)
        {
            Fill(ddl, GetTopCategory());
        }

        /// <summary>
        /// 按上级下拉框的选中项填充下级
        /// </summary>
        public static void BindSubCategory(DropDownList parent, DropDownList child)
        {
            int pid = 0;
            if (parent.SelectedItem != null) int.TryParse(parent.SelectedItem.Value, out pid);
            // No selection, a non-numeric value or 0 clears the child list to the single "0" item
            // instead of querying. When the same call is chained to the next level, that level is
            // cleared too.
            if (pid <= 0)
            {
                child.Items.Clear();
                child.Items.Add(new ListItem("", "0"));
                return;
            }
            Fill(child, GetSubCategory(pid));
        }

        /// <summary>
        /// 新增分类, uids/usernames 为负责人 (以 ; 分隔)
        /// </summary>
        public static int InsertCategory(string catname, int parentid, int orderid, int levels, string uids, string usernames)
        {
            // select @@identity runs in the same batch and connection, so ExeScalar returns the id
            // of the inserted row.
            string sql = "insert into helphesk_categories(catname,parentid,orderid,levels,uids,usernames) values(@catname,@parentid,@orderid,@levels,@uids,@usernames); select @@identity";
            return Convert.ToInt32(DBHelper.Instance.ExeScalar(sql,
                new SqlParameter("@catname", catname ?? ""), new SqlParameter("@parentid", parentid), new SqlParameter("@orderid", orderid),
                new SqlParameter("@levels", levels), new SqlParameter("@uids", uids ?? ""), new SqlParameter("@usernames", usernames ?? "")));
        }

        /// <summary>
        /// 把 (id, catname, parentid) 的树填入下拉框, 以缩进表示层级; 首项为 "根"
        /// </summary>
        public static void CreateLevelDropDown(DropDownList ddl, DataTable dt)
        {
            ddl.Items.Clear();
            ddl.Items.Add(new ListItem("根", "0"));
            AddLevel(ddl, dt, "0", 1);
        }

        private static void AddLevel(DropDownList ddl, DataTable dt, string parentid, int level)
        {
            // Recursion stops below level 20, which bounds the depth if parentid links form a
            // cycle.
            if (level > 20) return;
            // int.Parse keeps the filter expression numeric; rows are taken in orderid order at
            // each level.
            foreach (DataRow dr in dt.Select("parentid=" + int.Parse(parentid), "orderid asc"))
            {
                ddl.Items.Add(new ListItem(new string('　', level) + "├" + dr["catname"], dr["id"].ToString()));
                AddLevel(ddl, dt, dr["id"].ToString(), level + 1);
            }
        }

        /// <summary>
        /// 当前用户可见的知识库分类的条件: " and col in (...)". 分类的 note 为可见角色, 含 all roles 时人人可见
        /// </summary>
        public static string GetMyAvaliableFliter(string col)
        {
            string ids = "";
            foreach (DataRow dr in DBHelper.Instance.ExeDataSet("select id, note from helpdesk_kbcategory").Tables[0].Rows)
            {
                if (R.IsInAnyRoles(dr["note"].ToString(), UserHelper.Role))
                {
                    // int.Parse lets only numeric ids into the list.
                    ids += (ids == "" ? "" : ",") + int.Parse(dr["id"].ToString());
                }
            }
            // With no visible category, the list becomes "0", so the condition stays valid SQL and
            // matches no id other than 0.
            return " and " + col + " in (" + (ids == "" ? "0" : ids) + ") ";
        }
    }
}
