/*
 * Builds the user-side OU tree the same way as the computer tree, but counts come from ad_users
 * and the cache key is pc_tree_ad. Each OU label shows how many users sit in that OU or any OU
 * beneath it, and the table is cached for ten minutes. Nodes link to AD_OU_Users.aspx with the OU
 * fullpath, opening in the _right frame.
 */
using System;
using System.Data;
using System.Web.UI;
using System.Web.UI.WebControls;
using helpdesk.BLL;

namespace helpdesk.Admin
{
    public partial class Ad_OU : System.Web.UI.Page
    {
        protected TreeView tv1;
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!this.Page.IsPostBack)
            {
                Guid parentid;
                parentid = Guid.Empty;
                DataTable dtunit = Cache["pc_tree_ad"] as DataTable;
                if (dtunit == null)
                {
                    string sql2 = " select deptname,catcode,pcatcode ,fullpath  from ad_ou order by deptname asc ";
                    // Tables[1] of the batch: user counts grouped by oudept, summed below per OU.
                    sql2 += " select COUNT(*) count,oudept from ad_users group by oudept    ";
                    var dsx = DBHelper.Instance.ExeDataSet(sql2);
                    var dv = dsx.Tables[1].DefaultView;
                    var cx = 0;
                    foreach (DataRow dr in dsx.Tables[0].Rows)
                    {
                        cx = 0;
                        // A like-prefix filter makes a parent OU's count include all users in OUs
                        // whose oudept starts with its fullpath, not just those stored directly on
                        // it.
                        dv.RowFilter = "oudept like '" + dr["fullpath"].ToString() + "%'";
                        foreach (DataRowView rs in dv)
                        { 
                            cx += Int32.Parse(rs["count"].ToString());
                        }
                        dr["deptname"] = dr["deptname"].ToString() + "(" + cx.ToString() + ")";  

                    }

                    dtunit = dsx.Tables[0];
                    Cache.Insert("pc_tree_ad", dtunit, null, DateTime.Now.AddMinutes(10), System.Web.Caching.Cache.NoSlidingExpiration);
                }
                // Roots are rows whose pcatcode is the string form of Guid.Empty, attached under
                // the markup's first tree node.
                AddNodes(dtunit, tv1.Nodes[0], parentid.ToString());
            }
        }
        /// <summary>
        /// Recursive: children are rows whose pcatcode equals the given code, and each new node's
        /// catcode becomes the code searched at the next depth.
        /// </summary>
        private void AddNodes(DataTable dt, TreeNode node, string pcatcode)
        {
            DataRow[] rows = dt.Select("pcatcode='" + pcatcode + "'");
            foreach (DataRow dr in rows)
            {
                TreeNode tnew = new TreeNode();
                tnew.Text = dr["deptname"].ToString();
                tnew.Value = dr["catcode"].ToString();
                tnew.Target = "_right";
                tnew.NavigateUrl = "AD_OU_Users.aspx?root=" + dr["fullpath"].ToString();
                node.ChildNodes.Add(tnew);
                AddNodes(dt, tnew, tnew.Value);
            }
        }
    }
}
