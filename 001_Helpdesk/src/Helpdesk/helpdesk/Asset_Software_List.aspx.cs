/*
 * Builds a department tree for software assets. Each node is labelled with the number of
 * helpdesk_asset_software rows whose dept starts with that department's fullpath. On the first
 * load it fetches departments and per-dept counts in one batch, rolls the counts into deptname,
 * and caches the department table per user for ten minutes. AddNodes then builds the TreeView
 * recursively from AssetHelper.ROOT. Users without R.IsSupport see only departments whose catcode
 * is in the list from ViewHelper.GetMyCode.
 */
using DNHelper;
using Helpdesk.BLL;
using System;
using System.Data;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk
{
    public class Asset_Software_List : System.Web.UI.Page
    {
        protected TreeView tv1;
        protected DropDownList ddl_belongto;
        protected DropDownList ddl_softtype;
        protected TextBox txt_id;
        protected TextBox txt_name;
        protected TextBox txt_key;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 75;
            int uid = UserHelper.GetUserId;
            if (!Page.IsPostBack)
            {
                // The key includes the user id because the tree's rows depend on which departments
                // the user may see.
                string cachename = "pc_software_tree_"+ uid.ToString();
                string cat = "";
                string filter = " ";
             

                if (!R.IsSupport)
                {
                    // cat is placed directly after "in", so it must already be a parenthesised SQL
                    // list.
                    cat = ViewHelper.GetMyCode(uid);
                }
                DataTable cachesrc = Cache[cachename] as DataTable;
                if (cachesrc == null)
                {
                    string sql1 = "";
                    if (R.IsSupport)
                    {
                        sql1 = @" select deptname,catcode,pcatcode ,fullpath  from v_ou order by orderid asc, deptname asc; ";
                        // filter is a single space here, so no extra condition is added.
                        sql1 += " SELECT  COUNT(*) count,   dept  from  helpdesk_asset_software  where 1=1    " + filter + "  group by dept     ";
                    }
                    else
                    {
                        sql1 = @" select deptname,catcode,pcatcode ,fullpath  from v_ou  where catcode in " + cat + "  order by orderid asc, deptname asc ; ";
                        sql1 += @"  select * from  (
                            SELECT  COUNT(*) count,  dept   from helpdesk_asset_software   where  1=1  "+filter+@"  group by dept
                            )  A inner join v_ou B  on A.dept = B.fullpath  where catcode in " + cat + " ";
                    }
                    DataSet sTemp = DBHelper.Instance.ExeDataSet(sql1);
                    // Table 1 holds count/dept pairs and table 0 the departments; the view is
                    // filtered once per department.
                    DataView dv = sTemp.Tables[1].DefaultView;
                    int TempCount = 0;
                    foreach (DataRow dr in sTemp.Tables[0].Rows)
                    {
                        TempCount = 0;
                        // A department with fullpath P adds up the counts of every dept beginning
                        // with P, so a parent's total includes its descendants: counts 3 for P and
                        // 2 for a path extending P give the label "name(5)".
                        dv.RowFilter = " dept like '" + dr["fullpath"] + "%'";
                        foreach (DataRowView drv in dv)
                        {
                            TempCount += int.Parse(drv["count"].ToString());
                        }
                        dr["deptname"] = dr["deptname"].ToString() + "(" + TempCount.ToString() + ")";
                    }
                    // The labels were changed in place, so the cached table already carries the
                    // counts.
                    cachesrc = sTemp.Tables[0];

                    // Absolute ten-minute expiry: counts can be up to ten minutes old until the
                    // entry drops out.
                    Cache.Insert(cachename, cachesrc, null, DateTime.Now.AddMinutes(10), System.Web.Caching.Cache.NoSlidingExpiration
                        );
                }
                // The TreeView must already hold a root node; departments whose pcatcode is
                // AssetHelper.ROOT become its children.
                AddNodes(cachesrc, tv1.Nodes[0], AssetHelper.ROOT);
            }
            if (!Page.IsPostBack)
            {

                PCHelper.BindPcParam(this.ddl_belongto, "belongto");
                PCHelper.BindPcParam(this.ddl_softtype, "softtype");
            }
        }
        /// <summary>
        /// Adds, under node, every row whose pcatcode equals pcatcode, then recurses with each
        /// child's catcode, so depth follows the parent chain. The link fragment carries the
        /// department's fullpath and the current usetype query value.
        /// </summary>
        private void AddNodes(DataTable dt, TreeNode node, string pcatcode)
        {
            DataRow[] nodes = dt.Select("pcatcode='" + pcatcode + "'");

            foreach (DataRow _node in nodes)
            {
                TreeNode _tnode = new TreeNode();
                _tnode.Text = _node["deptname"].ToString();
                _tnode.Value = _node["catcode"].ToString();
                _tnode.NavigateUrl = "#dept=" + _node["fullpath"] + "&usetype=" + Request.QueryString["usetype"];
                node.ChildNodes.Add(_tnode);
                AddNodes(dt, _tnode, _tnode.Value);
            }
        }
    }
}
