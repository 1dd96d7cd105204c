/*
 * Shows the complete knowledge-base category tree, with no role filtering. Rows with parentid 0
 * are roots, and each row's id is the parent id for its children. Every node links to
 * Kbase_category.aspx with its id, and a non-empty note is appended to the name in brackets.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Xml.Linq;

namespace Helpdesk.Helpdesk
{
    public class kbase_catlist : System.Web.UI.Page
    {
        protected TreeView TreeView1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {

                // The query has no ORDER BY, so sibling order follows the order in which the
                // database returns rows.
                DataTable dt = DBHelper.Instance.ExeDataSet(" select * from helpdesk_kbcategory ").Tables[0];

                CreateTreeViewRecursive(TreeView1, dt, 0, "Kbase_category.aspx");
            }
        }

         public static void CreateTreeViewRecursive(TreeView tv, DataTable dataSource, int parentid, string url)
        {
            CreateTreeViewRecursive(tv.Nodes, dataSource, parentid, url);
        }
        private static void CreateTreeViewRecursive(TreeNodeCollection nodes, DataTable dataSource, int parentid, string url)
        {
            string note = "";
            string queryBuilder = string.Format("parentid={0}", parentid);
            DataRow[] dv = dataSource.Select(queryBuilder);
            TreeNode node;
            foreach (DataRow dr in dv)
            {
                node = new TreeNode();
                note = dr["note"].ToString();
                if (string.IsNullOrEmpty(note))
                {
                    node.Text = (string)dr["catname"];
                }
                else
                {

                    // A category "Network" with note "support;" displays as "Network 【support;】".
                    node.Text = (string)dr["catname"]+" 【"+note+"】";
                }
                node.Value = dr["id"].ToString();
                if (url != "")
                {
                    node.NavigateUrl = url + "?id=" + dr["id"].ToString();
                }
                nodes.Add(node);
                // Recursion depth follows the category depth; a parentid cycle in the data would
                // never end.
                CreateTreeViewRecursive(node.ChildNodes, dataSource, int.Parse(node.Value), url);
            }
        }

    
    }
}
