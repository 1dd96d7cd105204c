/*
 * Shows one asset, looked up by numeric id or by asset tag, by copying its columns into the labels
 * inside pnl. When both parameters are present, the assettag query runs second and replaces the id
 * query.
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
using System.Data.SqlClient;
using Helpdesk.BLL;

namespace helpdesk.m
{
    public partial class pc_detail : System.Web.UI.Page
    {
        public string _assettag = "";
        protected void Page_Load(object sender, EventArgs e)
        {
            string sql = "";
            // Request[...] looks in the query string, form, cookies and server variables.
            if (Request["id"] != null)
            {
                // The id is parsed to an int before concatenation; a non-numeric value throws.
                sql = " select * from helpdesk_asset where id=" + int.Parse(Request["id"]).ToString();
            }


            if (Request["assettag"] != null)
            {
                string t = Request["assettag"];
                t= Server.UrlDecode(t);
               
                sql = " select * from helpdesk_asset where code='" + t.Replace("'", "''") + "'";
            }



            DataSet ds = DBHelper.Instance.ExeDataSet(sql);


            if (ds.Tables.Count > 0)
            {
              
                if (ds.Tables[0].Rows.Count > 0)
                {
                    DataRow dr = ds.Tables[0].Rows[0];

                    // _assettag is set only when a row is found and stays empty otherwise.
                    _assettag = dr["code"].ToString();
                    // Only direct children of pnl are visited, and of those only Labels.
                    foreach (System.Web.UI.Control control in pnl.Controls)
                    {
                        if (control is System.Web.UI.WebControls.Label)
                        {
                            System.Web.UI.WebControls.Label label = control as System.Web.UI.WebControls.Label;

                            // Each label's ID is used as a column name, so dr[...] throws for a
                            // label whose ID is not a column.
                            label.Text =  dr[label.ID].ToString();
                        }
                    }
           


                }
            }

        }
    }
}
