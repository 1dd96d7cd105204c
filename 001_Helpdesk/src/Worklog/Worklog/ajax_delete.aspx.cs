/*
 * Deletes the reports whose ids arrive in the comma-separated ids parameter, together with their
 * helpdesk_reportdetail rows linked by rid. The list loses one leading and one trailing comma, is
 * reduced to its integer entries, and is sent as one batch of two DELETE statements. With no
 * usable id, nothing runs.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Worklog.Worklog
{
    public partial class ajax_delete : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string ids = Request["ids"];

            if (!string.IsNullOrEmpty(ids))
            {
                //去除前面和后面的，

                if (ids.StartsWith(","))
                {
                    // Only one comma is trimmed from each end; other empty pieces fail the parse
                    // below, so ",3,,7," becomes "3,,7" and yields 3 and 7.
                    ids = ids.Substring(1, ids.Length - 1);
                    
                }
                if (ids.EndsWith(","))
                {
                    ids = ids.Substring(0, ids.Length - 1);

                }

                //只保留数字编号
                List<string> idList = new List<string>();
                foreach (string part in ids.Split(','))
                {
                    int n;
                    if (int.TryParse(part.Trim(), out n))
                    {
                        // Each kept entry is rewritten from the parsed int, so " 12 " becomes 12.
                        idList.Add(n.ToString());
                    }
                }
                if (idList.Count == 0)
                {
                    return;
                }
                ids = string.Join(",", idList);

                DBHelper.Instance.ExeNonquery(" delete from helpdesk_report where id in ( " + ids + " );  delete from helpdesk_reportdetail where  rid in ( " + ids + " ); ");
            }
        }
    }
}
