/*
 * Binds the dl repeater to helpdesk_asset rows chosen by the comma-separated id query value,
 * exposing name as pcname and code as assettag with an empty itasset. apppath is set to the full
 * URL of m/pcinfo.aspx with the pcname parameter left open.
 */
using Helpdesk.BLL;
using System;
using System.Collections.Generic;
using System.Data;
using System.Web.UI;

namespace helpdesk.helpdesk
{
    public class barcode : System.Web.UI.Page
    {
        protected System.Web.UI.HtmlControls.HtmlForm form1;
        protected System.Web.UI.WebControls.Repeater dl;

        public string apppath = "";
        protected void Page_Load(object sender, EventArgs e)
        {
            apppath = HelpdeskHelper.GetFullUrl("m/pcinfo.aspx?pcname=");
            string id = Request.QueryString["id"];
            List<string> ids = new List<string>();
            // Each part is trimmed and kept only if it parses as an int, so "3, x,5" keeps 3 and
            // 5; the re-formatted numbers are then joined into the in clause.
            foreach (string part in (id ?? "").Split(','))
            {
                int value;
                if (int.TryParse(part.Trim(), out value))
                {
                    ids.Add(value.ToString());
                }
            }
            string sql = "select  name pcname, '' as itasset, code assettag, serial, id from helpdesk_asset where id in (" + string.Join(",", ids) + ")";
            DataSet ds = DBHelper.Instance.ExeDataSet(sql);
            dl.DataSource = ds;
            dl.DataBind();
        }
    }
}
