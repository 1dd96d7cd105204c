/*
 * Builds the knowledge-base category tree, hiding categories the user's roles do not allow.
 * Page_Load must set isadmin and myroles before building, because the recursive builder reads both
 * fields on every node. All categories come from one query ordered by orderid. The builder picks
 * rows whose parentid equals the given id, starting at 0, and recurses with each row's id. Each
 * node links to kbase_list.aspx with its category id and opens in the frame named themain.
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
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    public class kbase_ : System.Web.UI.Page
    {
        protected TreeView tv_nav;
        protected Panel pnl_support;

        /// <summary>
        /// Holds the user's role string, lowercased and split on ';', so a trailing ';' leaves an
        /// empty last entry.
        /// </summary>
        public string[] myroles = new string[] { };
        public bool isadmin = false;
    
        protected void Page_Load(object sender, EventArgs e)
        {
            isadmin = HelpdeskHelper.IsAdmin;

            myroles = UserHelper.Role.ToLower().Split(';');
            if (!Page.IsPostBack)
            {
                pnl_support.Visible = HelpdeskHelper.IsSupport;
               // The tree is built only on first load; a postback does not rebuild it.
               DataTable dt= DBHelper.Instance.ExeDataSet(" select * from helpdesk_kbcategory  order by orderid asc  ").Tables[0];

               CreateTreeViewRecursive(tv_nav, dt, 0,"kbase_list.aspx");
            }
        }
        public  void CreateTreeViewRecursive(TreeView tv, DataTable dataSource, int parentid, string url)
        {
            CreateTreeViewRecursive(tv.Nodes, dataSource, parentid, url);
        }
        private void CreateTreeViewRecursive(TreeNodeCollection nodes, DataTable dataSource, int parentid, string url)
        {
            string queryBuilder = string.Format("parentid={0}", parentid);
            DataRow[] dv = dataSource.Select(queryBuilder);
            TreeNode node;
           
            foreach (DataRow dr in dv)
            {

                node = new TreeNode();
                node.Text = (string)dr["catname"];
                node.Value = dr["id"].ToString();
                node.Target = "themain";
                // The note column holds the ';'-separated list of roles allowed to see the
                // category, lowercased to match myroles.
                string  rolelists = dr["note"].ToString().ToLower();

                if (url != "")
                {
                    node.NavigateUrl = url + "?kcatid=" + dr["id"].ToString();
                }
                // An empty list shows the node to everyone. Admins see every node, and a list
                // containing "all roles;" is open to all. Otherwise the user needs one role in
                // common with the list.
                if (rolelists != "")
                {
                    if (isadmin)
                    {
                        nodes.Add(node);
                    }
                    else
                    {
                        if (rolelists.Contains("all roles;"))
                        {
                            nodes.Add(node);
                           
                        }
                        else
                        {

                            if (IsInAnyRoles(rolelists))
                            {
                                nodes.Add(node);

                            }
                        }
                    }
                }
                else
                {
                    nodes.Add(node);
                }



                // Recursion also runs for nodes that were not added, so their subtrees are built
                // on a detached node and never shown. A parentid cycle in the data would recurse
                // without end.
                CreateTreeViewRecursive(node.ChildNodes, dataSource, int.Parse(node.Value),url);
            }
        }



        public bool IsInAnyRoles(string  rolelists)
        {

            // Matching is exact on the lowercased parts. User roles "Support;" give "support" and
            // "", the empty one is skipped, and "support" matches a note of "support;admin;".
            string[] userroles=rolelists.Split(';');
            foreach (string userrole in myroles)
            {
                if (!string.IsNullOrEmpty(userrole))
                {
                    foreach (string rolelist in userroles)
                    {
                        if (userrole == rolelist)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }
    }
}
