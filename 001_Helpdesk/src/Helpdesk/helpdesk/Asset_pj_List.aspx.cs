/*
 * Builds a department tree with accessory counts for the accessory list. On first load it reads
 * departments from v_ou and per-department counts from helpdesk_asset_pj, optionally filtered by
 * pjcat. It adds to each department the counts of all departments whose path starts with its
 * fullpath and appends the total to deptname. The table is cached for ten minutes per pjcat and
 * user, and AddNodes builds the tree recursively from AssetHelper.ROOT. When R.IsSupport is false,
 * both queries are limited to the codes from ViewHelper.GetMyCode.
 */
using Helpdesk.BLL;
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public class Asset_pj_List : System.Web.UI.Page
    {
        protected TreeView tv1;
        protected DropDownList ddl_belongto;
        protected DropDownList ddl_usestatus;
        protected DropDownList ddl_pjcat;
        protected TextBox txt_id;
        protected TextBox txt_name;
        protected TextBox txt_key;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 55;

            // An absent pjcat becomes "", which means no category filter.
            pjcat = Request.QueryString["pjcat"]??"";

            int uid = UserHelper.GetUserId;

            if (!Page.IsPostBack)
            {
                // The key holds pjcat and uid, so users with different scopes never share a table.
                // For example, pjcat A and uid 7 give pc_pj_tree_A_7.
                string cachekey = "pc_pj_tree_" + pjcat + "_" + uid.ToString();
                string s = "";

                string v = " ";
                //sn not support:只能看到自己管辖范围内的
                if (!R.IsSupport)
                {
                    // s is spliced directly after "in" below, so it must already be a
                    // parenthesized list.
                    s = ViewHelper.GetMyCode(uid);
                }

                if ( pjcat!="") 
                {
                    // v only gathers "and" conditions, which are appended after "where 1=1" in
                    // both queries.
                    v = v + " and  types='" + pjcat.Replace("'", "''") + "'";
                }


                #region


                // A cached table already carries the totals in deptname, so a hit skips both
                // queries and the summing loop.
                DataTable dt = Cache[cachekey] as DataTable;

                if (dt == null)
                {
                    string sql = "";
                    if (R.IsSupport)
                    {
                        sql = " select deptname,catcode,pcatcode ,fullpath  from v_ou order by orderid asc, deptname asc; ";
                        sql += " SELECT  COUNT(*) count,   dept  from  helpdesk_asset_pj  where 1=1    " + v + "  group by dept     ";
                    }
                    else
                    {
                        sql = " select deptname,catcode,pcatcode ,fullpath  from v_ou  where catcode in " + s + "  order by orderid asc, deptname asc ; ";
                        // For a restricted user, counts are joined to v_ou on dept = fullpath and
                        // kept only for visible catcodes. A dept value with no matching fullpath
                        // is therefore not counted.
                        sql += @"  select * from  (
                            SELECT  COUNT(*) count,  dept   from helpdesk_asset_pj   where  1=1  " + v + @"  group by dept
                            )  A inner join v_ou B  on A.dept = B.fullpath  where catcode in " + s + " ";
                    }

                    DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                    DataView dv = ds.Tables[1].DefaultView;
 

                    int count = 0;
                    foreach (DataRow dr in ds.Tables[0].Rows)
                    {
                        count = 0;
                        // The LIKE prefix rolls descendants into each department. If fullpath X
                        // has 3 rows, and dept X-1, which starts with X, has 2, then X shows (5)
                        // and X-1 shows (2).
                        dv.RowFilter = " dept like '" + dr["fullpath"] + "%'";
                        foreach (DataRowView drv in dv)
                        {
                            count += int.Parse(drv["count"].ToString());
                        }

                        // The rows are changed in place, and this changed table is what gets
                        // cached. Cached deptname values therefore already include the "(n)"
                        // suffix.
                        dr["deptname"] = dr["deptname"] + "(" + count.ToString() + ")";
                    }

                    dt = ds.Tables[0];
                    // The cache uses a fixed ten-minute expiry, so the shown counts can lag
                    // changes by up to ten minutes.
                    Cache.Insert(cachekey, dt, null,
                 DateTime.Now.AddMinutes(10), System.Web.Caching.Cache.NoSlidingExpiration);
                }



                #endregion
                // tv1 must already have a root node in markup, because departments are added under
                // Nodes[0].
                AddNodes(dt, tv1.Nodes[0], AssetHelper.ROOT);

            }

            if (!Page.IsPostBack)
            {
                PCHelper.BindPcParam(ddl_belongto, "belongto");
                PCHelper.BindPcParam(ddl_usestatus, "usestatus");
                PCHelper.BindPcParam(ddl_pjcat, "pjcat");


                if (Request.QueryString["pjcat"] != null)
                {
                    try
                    {
                        // FindByValue returns null when no item matches. The empty catch swallows
                        // the resulting exception and leaves the default selection.
                        ddl_pjcat.Items.FindByValue(Request.QueryString["pjcat"]).Selected = true;
                    }
                    catch { }
                }
            }
        }

        private void AddNodes(DataTable dt, TreeNode node, string pcatcode)
        {
            // Each call filters the whole table for children of pcatcode. The recursion stops at a
            // catcode that no row names as its pcatcode.
            DataRow[] drs = dt.Select("pcatcode='" + pcatcode + "'");

            foreach (DataRow dr in drs)
            {
                TreeNode subNode = new TreeNode();
                subNode.Text = dr["deptname"].ToString();
                subNode.Value = dr["catcode"].ToString();
                // usetype is copied from this page's query string; when it is absent the value is
                // empty.
                subNode.NavigateUrl = "#dept=" + dr["fullpath"] + "&usetype=" + Request.QueryString["usetype"];

                node.ChildNodes.Add(subNode);
                AddNodes(dt, subNode, subNode.Value);
            }
        }

        public string pjcat = "";
    }
}
