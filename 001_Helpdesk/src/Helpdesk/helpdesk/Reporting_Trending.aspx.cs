/*
 * Collects row counts per first-level category for each of the last seven years, the current year
 * included, and writes them into lbl_data as a JSON array assigned to a script variable named
 * data.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using Newtonsoft.Json;

namespace helpdesk.helpdesk
{
    public class Reporting_Trending : System.Web.UI.Page
    {

        protected System.Web.UI.WebControls.Label lbl_data;

        protected void Page_Load(object sender, EventArgs e)
        {
            ((dynamic)Master).CurrentIndex = 4;

            if (!Page.IsPostBack)
            {
                GetData();
            }

        }
        public void GetData()
        {
            int current_year = DateTime.Now.Year;

            List<object> li = new List<object>();

            for (int i = -6; i <= 0;i++ )
            {
                // Cache keys are relative to the current year, running from "trending_-6" to
                // "trending_0", so each key names a year offset rather than a fixed year.
                string sign = "trending_"  +i.ToString();
                int mya = current_year + i;
                string sql = @" select  Year(createdate) as [name] ,  COUNT(*) value , category1name as [group] from  helpdesk_lists
where YEAR(createdate)="+mya.ToString() +"   group by category1name , Year(createdate)  ORDER BY   Year(createdate) asc ";

                DataSet ds = Helper.GetCache(sign, sql) as DataSet;

                foreach(DataRow dr in ds.Tables[0].Rows)
                {
                    // The year becomes a label by appending the character 年.
                    var o = new { name = dr["name"]?.ToString() + "年", value = dr["value"], group = dr["group"] };
                    li.Add(o);

                }

            }


            var serializer = new System.Web.Script.Serialization.JavaScriptSerializer();
            lbl_data.Text="<script>data=" + serializer.Serialize(li) +"</script>";

        }
    }
}
