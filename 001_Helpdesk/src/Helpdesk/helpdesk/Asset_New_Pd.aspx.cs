/*
 * Stores and shows the latest check result of one asset, only when R.IsSupport is true. With
 * t=addpd it writes the lastpd columns from request values, puts a one-line summary in front of
 * lastpdlogs, and ends the response. Otherwise, given an id, it loads those columns into the form
 * controls.
 */
using Helpdesk.BLL;
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public class Asset_New_Pd : System.Web.UI.Page
    {
        protected Panel pnl1;
        protected TextBox lastpddate;
        protected TextBox lastpdusername;
        protected DropDownList lastpdresult;
        protected TextBox lastpdnote;
        protected TextBox lastpdlogs;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (R.IsSupport)
            {
                if (Request["t"] == "addpd")
                {
                    // The summary ends with \r\n and is placed before the existing log text in the
                    // update below, so lastpdlogs reads newest first.
                    string changes = Request["lastpdusername"] + "于" + Request["lastpddate"] + "盘点，盘点结果为" + Request["lastpdresult"] + " 备注为 " + Request["lastpdnote"] + " \r\n";

                    SqlParameter[] parms = { 
                    new SqlParameter("@lastpddate",Request["lastpddate"]==""?"1900-1-1":Request["lastpddate"]),
                    new SqlParameter("@lastpdusername",Request["lastpdusername"]),
                    new SqlParameter("@lastpdresult",Request["lastpdresult"]),
                     new SqlParameter("@lastpdnote",Request["lastpdnote"]),
                     new SqlParameter("@logs",changes),
                     new SqlParameter("@id",Request["id"])
                     };

                    DBHelper.Instance.ExeNonquery("update helpdesk_asset set lastpddate=@lastpddate, lastpdusername=@lastpdusername, lastpdresult=@lastpdresult, lastpdnote=@lastpdnote , lastpdlogs=@logs+lastpdlogs where id=@id ", parms);
                    // Response.End stops processing here, so the caller gets an empty body and the
                    // display code below does not run for this request.
                    Response.End();
                }

                if (!string.IsNullOrEmpty(Request.QueryString["id"]))
                {
                    id = int.Parse(Request.QueryString["id"]);
                 

                    // Rows[0] is read directly, so the id must match an existing asset row.
                    DataRow dr = DBHelper.Instance.ExeDataSet("SELECT  lastpddate, lastpdresult, lastpdusername, lastpdnote, lastpdlogs FROM helpdesk_asset where id=" + id.ToString()).Tables[0].Rows[0];
                    
                        // The stored date goes through DtHelper.GetDay before it is shown.
                        lastpddate.Text = DtHelper.GetDay(dr["lastpddate"].ToString());


                    // lastpdresult is a DropDownList; setting its Text selects the item whose
                    // value equals the stored result.
                    lastpdresult.Text = dr["lastpdresult"].ToString();
                    lastpdusername.Text = dr["lastpdusername"].ToString();
                    lastpdnote.Text = dr["lastpdnote"].ToString();
                    // lastpdlogs shows the whole accumulated log text, newest entries first.
                    lastpdlogs.Text = dr["lastpdlogs"].ToString();

                 
                }
            } 
        }
        public int id = 0;
        public string v = "";
    }

}
