/*
 * Builds the department tree on first load, labelling each department with a user count. The
 * department table comes from the cache or from a two-query batch. Users are counted by matching
 * each department's fullpath as a prefix of users' oudept values. The labelled table is cached for
 * ten minutes, then AddNodes attaches children recursively under the tree's first node, starting
 * from parentid "1".
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.admin
{
    public partial class DingTalk_Dept : Page
    {

        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {

                // The cached table already has the counts appended to deptname, so a cache hit
                // skips both the queries and the counting.
                System.Data.DataTable Tb = Cache["pc_tree_dd"] as System.Data.DataTable;

                if (Tb == null)
                {
                    string Sql = " select deptname,deptid,parentid ,fullpath  from dd_dept order by deptname asc ";
                    // The two statements run in one batch and return two tables: departments at
                    // index 0 and per-oudept user counts at index 1.
                    Sql += " select COUNT(*) count,oudept from users_users group by oudept    ";
                    System.Data.DataSet ds = DBHelper.Instance.ExeDataSet( Sql);
                    System.Data.DataView dv = ds.Tables[1].DefaultView;
                    int usercount = 0;
                    foreach (System.Data.DataRow dr in ds.Tables[0].Rows)
                    {
                        usercount = 0;
                        // The prefix match makes a department's total include every oudept that
                        // starts with its fullpath; for example, rows counting 3 and 2 turn
                        // "Sales" into "Sales(5)". Doubling apostrophes keeps them from ending the
                        // filter's string literal.
                        dv.RowFilter = "oudept like '" + (dr["fullpath"]?.ToString() ?? "").Replace("'", "''") + "%'";
                        foreach (System.Data.DataRowView drv in dv)
                        {
                            usercount += int.Parse(drv["count"].ToString());
                        }
                        dr["deptname"]= dr["deptname"]?.ToString() + "(" + usercount.ToString() + ")";
                    }
                    Tb = ds.Tables[0];
                    // With absolute expiry and no sliding, new users or departments show up only
                    // after the ten minutes run out.
                    Cache.Insert("pc_tree_dd", Tb, null, System.DateTime.Now.AddMinutes(10), System.Web.Caching.Cache.NoSlidingExpiration);
                }
                AddNodes(Tb, tv1.Nodes[0], "1");
            }

        }
        private void AddNodes(System.Data.DataTable dt, TreeNode node, string pcatcode)
        {
            // Children are matched as strings on parentid; each child's deptid is then passed
            // down, so the walk is depth-first.
            System.Data.DataRow[] childrows = dt.Select("parentid='" + pcatcode + "'");
            foreach (System.Data.DataRow dr in childrows)
            {
                TreeNode childNode = new TreeNode();
                childNode.Text = dr["deptname"].ToString();
                childNode.Value = dr["deptid"].ToString();
                childNode.Target = "_right";
                childNode.NavigateUrl = "Dingtalk_Dept_Users.aspx?root=" + dr["fullpath"]?.ToString();
                node.ChildNodes.Add(childNode);

                //递归查询
                AddNodes(dt, childNode, childNode.Value);
            }
        }
    }
}
