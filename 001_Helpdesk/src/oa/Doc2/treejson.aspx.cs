/*
 * Writes a JSON array of nested nodes for the kb_cat folders whose path starts with the requested
 * root id. The result is cached per root under "json_" followed by the root id. GetTreeJsonByTable
 * calls itself once for each folder that has children. It writes into two StringBuilder fields:
 * treesb holds the fragment being built and treeResult collects the finished text. Because of this
 * shared state, each page instance builds the tree once.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Xml.Linq;
using System.Text;
namespace oa.Doc2
{
    public partial class treejson : System.Web.UI.Page
    {
        /// <summary>
        /// Collects everything written so far. The top-level call returns its contents as the
        /// complete JSON.
        /// </summary>
        private StringBuilder treeResult = new StringBuilder();

        private StringBuilder treesb = new StringBuilder();
        public int initcatId = -1;
        protected void Page_Load(object sender, EventArgs e)
        {
            // int.Parse throws when rootid is missing or not numeric.
            int rootid = int.Parse(Request["rootid"]);
            this.initcatId = rootid;
            // The pattern ".root.%" matches rows whose path starts with the root id between dots,
            // and the tree is built starting from pid 0.
            string sql = @"  
select 
id as catid, 
pid, 
catname as foldername ,
path
from kb_cat where path like '." + initcatId + ".%' and     isdel=0 order by  orderid asc ";
            string key = "json_" + rootid.ToString();
            string jsonStr = Cache[key] as string;
            // Cached with no expiry, so folder changes are not shown until the entry leaves the
            // cache. An empty result is never cached, because IsNullOrEmpty treats it as a miss
            // and the query runs again.
            if(string.IsNullOrEmpty(jsonStr))
            {
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                string tree = GetTreeJsonByTable(ds.Tables[0], "catid", "foldername", "pid", "0");
                
                jsonStr = tree;
                Cache.Insert(key, tree);
            }
           Response.Write(jsonStr);
        
          
        }

        /// <summary>
        /// Finds the rows whose rela column equals pId and writes each one as an object. The href
        /// is "#id$path". When a row has children, it writes ",\"nodes\":" and recurses before
        /// closing the object. Two leaf siblings give "[{...},{...}]". An empty table returns "".
        /// </summary>
        public string GetTreeJsonByTable(DataTable tabel, string idCol, string txtCol, string rela, object pId)
        {
            string json = string.Empty;
            treeResult.Append(treesb.ToString());
            treesb.Clear();
            if (tabel.Rows.Count > 0)
            {
                treesb.Append("[");
                string where = string.Empty;
                // An empty pId selects rows whose parent column is null instead of comparing to an
                // empty string.
                if (pId.ToString() == "")
                    where = string.Format("{0} is null", rela);
                else
                    where = string.Format("{0}='{1}'", rela, pId);
                DataRow[] rows = tabel.Select(where);
                if (rows.Length > 0)
                {
                    foreach (DataRow item in rows)
                    {
                        string t = "";
                        // The node whose id equals the requested root is marked expanded and
                        // selected.
                        if (item[idCol].ToString() == initcatId.ToString())
                        {
                            t = "{\"href\":\"#" + item[idCol] + "$" + item["path"] + "\",\"link\":\"false\", \"text\":\"" + HttpUtility.JavaScriptStringEncode(item[txtCol].ToString()) + "\", \"status\":{\"expanded\": true, \"selected\":true}";
                        }
                        else
                        {
                            t = "{\"href\":\"#" + item[idCol] + "$" + item["path"] + "\",\"link\":\"false\", \"text\":\"" + HttpUtility.JavaScriptStringEncode(item[txtCol].ToString()) + "\"";
                        }

                        treesb.Append(t);

                        // Recurses only when at least one row names this item as its parent, so
                        // leaves get no "nodes" key.
                        if (tabel.Select(string.Format("{0}='{1}'", rela, item[idCol])).Length > 0)
                        {
                            treesb.Append(",\"nodes\":");
                            GetTreeJsonByTable(tabel, idCol, txtCol, rela, item[idCol]);
                            treeResult.Append(treesb.ToString());
                            treesb.Clear();
                        }
                        treeResult.Append(treesb.ToString());
                        treesb.Clear();
                        treesb.Append("},");
                    }
                    // Removes the comma after the last "}" so the array ends with "}]".
                    treesb = treesb.Remove(treesb.Length - 1, 1);
                }
                treesb.Append("]");
                treeResult.Append(treesb.ToString());
                json = treeResult.ToString();
                treesb.Clear();
            }
            return json;
        }
    }
}
