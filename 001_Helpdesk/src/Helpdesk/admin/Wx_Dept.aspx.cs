/*
 * Shows a department tree whose root id is read from the database. The root node is added on every
 * request. On the first load only, department rows are taken from the cache or queried, each name
 * gets a count of users whose oudept starts with that department's fullpath, and the rows are
 * cached for ten minutes. Child nodes are then built recursively under the root.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.admin
{
    public partial class Wx_Dept : Page
    {

        protected void Page_Load(object sender, EventArgs e)
        {
            //add root
            string rootid = "";
            string str = "";
            try
            {
                // The root is the department with parentid 0. If the query throws, or returns null
                // so that ToString fails, the catch falls back to "1".
                rootid = DBHelper.Instance.ExeScalar("select deptid from qywx_dept where parentid=0").ToString();
            }
            catch
            {
                rootid = "1";
            }
            TreeNode Nroot = new TreeNode();
            Nroot.Text = "Root";
            Nroot.Value = rootid;
            Nroot.NavigateUrl = "Qywx_Dept_Users.aspx";
            Nroot.Target = "_right";
            // This runs before the IsPostBack check, so a root node is added on postbacks too.
            tv1.Nodes.Add(Nroot);
            if (!Page.IsPostBack)
            {
                System.Data.DataTable Tb = Cache["pc_tree_qywx"] as System.Data.DataTable;
                if (Tb == null)
                {
                    // The query selects every column, but the code below needs deptname, deptid,
                    // parentid and fullpath.
                    str = " select * from qywx_dept ";

                    str += " select COUNT(*) count,oudept from users_users group by oudept    ";
                    System.Data.DataSet ds = DBHelper.Instance.ExeDataSet( str);
                    
                    // The user-count table's default view is reused, and its RowFilter is replaced
                    // for each department.
                    System.Data.DataView dv = ds.Tables[1].DefaultView;
                    int usercount = 0;
                    foreach(System.Data.DataRow dr in ds.Tables[0].Rows)
                    {
                        usercount = 0;
                        // A department's count covers every oudept with this fullpath as a prefix,
                        // so it includes sub-departments; for example, counts 4 and 1 turn "IT"
                        // into "IT(5)". Doubling apostrophes keeps the filter literal intact.
                        dv.RowFilter = "oudept like '" + (dr["fullpath"]?.ToString() ?? "").Replace("'", "''") + "%'";
                        foreach (System.Data.DataRowView drv in dv)
                        {
                            usercount += int.Parse(drv["count"].ToString());
                        }
                        dr["deptname"] = dr["deptname"]?.ToString()+"("+ usercount.ToString()+")";
                    }
                    Tb = ds.Tables[0];
                    // The cache key differs from the other tree page's key, so the two department
                    // sources don't overwrite each other.
                    Cache.Insert("pc_tree_qywx", Tb, null, System.DateTime.Now.AddMinutes(10), System.Web.Caching.Cache.NoSlidingExpiration);
                }
                // Top-level departments are the rows whose parentid equals rootid, so with the
                // fallback these are the rows with parentid "1".
                AddNodes(Tb, tv1.Nodes[0], rootid);
            }

        }


        private void AddNodes(System.Data.DataTable dt, TreeNode node, string pcatcode)
        {
            // Each call adds the direct children of pcatcode, then recurses using each child's
            // deptid.
            System.Data.DataRow[] childrows = dt.Select("parentid='" + pcatcode + "'");
            foreach (System.Data.DataRow dr in childrows)
            {
                TreeNode childNode = new TreeNode();
                childNode.Text = dr["deptname"].ToString();
                childNode.Value = dr["deptid"].ToString();
                childNode.Target = "_right";
                childNode.NavigateUrl = "Qywx_Dept_Users.aspx?root=" + dr["fullpath"]?.ToString();
                node.ChildNodes.Add(childNode);

                //递归查询
                AddNodes(dt, childNode, childNode.Value);
            }
        }
    }
}
