/*
 * Deletes a set of asset records chosen by id, but only when R.IsViewAsset is true. It first
 * writes one PC log entry per id that holds the asset's current name. It then removes every listed
 * row in a single statement and refreshes the cached "pc_tree_" data.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;
using Helpdesk.BLL;
namespace helpdesk.helpdesk.ajax
{
    public class del_pc : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (R.IsViewAsset)
            {
                string ids = Server.UrlDecode(Request["ids"]);
                ids = Helper.FormatIds(ids);
                string[] arr = ids.Split(',');

                // The same formatted ids string feeds both this loop and the delete below, so the
                // log entries and the deleted rows come from one list.
                foreach (string ss in arr)
                {
                    // An id of -1 gets no log entry, but it stays in the ids list used by the
                    // delete.
                    if (ss != "-1")
                    {
                        // The name is read before the delete so the log can still record it; an id
                        // with no row logs an empty name.
                        string _pcname = (DBHelper.Instance.ExeScalar("select name   from helpdesk_asset where id=" + ss))?.ToString() ?? "";


                        Helpdesk.BLL.PCHelper.InsertPcLog(int.Parse(ss), _pcname, "删除PC ", "delete");

                    }
                }

                DBHelper.Instance.ExeNonquery(" delete from helpdesk_asset where id in (" + ids + ")");
                Helper.Refresh("pc_tree_");

            }

        }


    }
}
