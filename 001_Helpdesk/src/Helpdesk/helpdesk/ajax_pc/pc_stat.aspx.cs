/*
 * Returns the ten newest helpdesk_stat_logs rows, ordered by id, as JSON name/value pairs, or "[]"
 * when the table is empty.
 */
using Newtonsoft.Json;
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk.ajax_pc
{
    public class pc_stat : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            string _sql = "";
            System.Data.DataSet dts = new System.Data.DataSet();

            // Style 120 gives a yyyy-mm-dd hh:mi:ss string, and nvarchar(10) keeps only its first
            // ten characters, so name is the day alone.
            _sql = @" select  top 10 convert(nvarchar(10),date,120) as name ,  count as value  from helpdesk_stat_logs   order by id desc  ";
            dts = DBHelper.Instance.ExeDataSet(_sql);

            if (dts.Tables[0].Rows.Count > 0)
            {
                Response.Write(JsonHelper.DateTableToJson(dts.Tables[0]));
            }
            else
            {
                Response.Write("[]");
            }

        }
    }
}
