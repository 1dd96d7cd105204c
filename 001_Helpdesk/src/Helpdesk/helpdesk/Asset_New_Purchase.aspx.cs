/*
 * Saves and shows purchase data for one asset, only when R.IsSupport is true. With t=addpurchase
 * it builds a readable summary of the submitted values. It then updates the purchase columns
 * through its own SqlConnection, puts the summary in front of purchaselogs, and ends the response.
 * Otherwise, given an id, it loads those columns into the text boxes.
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
    public class Asset_New_Purchase : System.Web.UI.Page
    {
        protected Panel pnl1;
        protected TextBox supplyname;
        protected TextBox amount;
        protected TextBox purchasedate;
        protected TextBox expiredate;
        protected TextBox contactname;
        protected TextBox contacttel;
        protected TextBox note;
        protected TextBox purchaselogs;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (R.IsSupport)
            {
                if (Request["t"] == "addpurchase")
                {
                    // opuser comes from UserHelper rather than from the request, so the summary
                    // names the logged-in user.
                    string opuser = UserHelper.GetUserName;
                    string changes = opuser + "更新采购记录为：采购日期 " + Request["purchasedate"] + ", 过保日期 " + Request["expiredate"] + ", 金额 " + Request["amount"] + ", 供应商 " + Request["supplyname"] + ", 联系人 " + Request["contactname"] + " 联系电话 " + Request["contacttel"] + " 备注为 " + Request["note"] + " \r\n";

                    // Empty amount and date strings become DBNull, so those columns are set to
                    // NULL rather than given empty text. supplyname becomes "" only when it is
                    // absent from the request. The contact and note fields are passed through as
                    // received. amount is read with ToString, so the form must send it.
                    SqlParameter[] parms = { 
                    new SqlParameter("@supplyname",Request["supplyname"] ?? ""),
                    new SqlParameter("@amount",Request["amount"].ToString()==""?(object)DBNull.Value:Request["amount"]),
                    new SqlParameter("@purchasedate",Request["purchasedate"] =="" ? (object)DBNull.Value : Request["purchasedate"]),
                    new SqlParameter("@expiredate",Request["expiredate"]==""?(object)DBNull.Value: Request["expiredate"]),
                     new SqlParameter("@contactname",Request["contactname"]),
                     new SqlParameter("@contacttel",Request["contacttel"]),
                     new SqlParameter("@purchasenote",Request["note"]),
                     new SqlParameter("@logs",changes),
                     new SqlParameter("@id",Request["id"])
                     };

                    // As on the check page, the new summary goes before the existing purchaselogs
                    // text, so the log reads newest first.
                    string sql = " update helpdesk_asset set supplyname=@supplyname, purchasedate=@purchasedate, expiredate=@expiredate, amount=@amount, purchasenote=@purchasenote , purchaselogs=@logs+purchaselogs , contactname=@contactname, contacttel=@contacttel where id=@id ";
                    // The command runs on a connection built from Helper.GetCon rather than
                    // through DBHelper. The connection is opened just before the single update and
                    // closed right after it.
                    SqlConnection conn = new SqlConnection(Helper.GetCon());
                    SqlCommand command = new SqlCommand();
                    command.Connection = conn;
                    conn.Open();
                    command.CommandText = sql;
                    command.Parameters.AddRange(parms);
                    command.ExecuteNonQuery();
                    conn.Close();
                    // Response.End stops the page here, so the loading branch below does not run
                    // for a save request.
                    Response.End();
                }

                if (!string.IsNullOrEmpty(Request.QueryString["id"]))
                {
                    id = int.Parse(Request.QueryString["id"]);

                    // Rows[0] is read directly, so the id must match an existing asset row.
                    DataRow dr = DBHelper.Instance.ExeDataSet(" select contactname,contacttel, supplyname ,purchasedate ,expiredate , amount ,purchasenote ,  purchaselogs   from helpdesk_asset where id=" + id.ToString()).Tables[0].Rows[0];
                    // Both dates go through DtHelper.GetDay before they are shown.
                    purchasedate.Text = DtHelper.GetDay(dr["purchasedate"].ToString());
                    expiredate.Text = DtHelper.GetDay(dr["expiredate"].ToString());
                    supplyname.Text = dr["supplyname"].ToString();
                    // A NULL amount is shown as 0. If the form is then saved unchanged, amount is
                    // stored as 0 rather than NULL.
                    amount.Text = dr["amount"].ToString() == "" ? "0" : dr["amount"].ToString();
                    note.Text = dr["purchasenote"].ToString();
                    purchaselogs.Text = dr["purchaselogs"].ToString();
                    contactname.Text = dr["contactname"].ToString();
                    contacttel.Text = dr["contacttel"].ToString();
                }
            } 
        }
         
        public int id = 0;

        public string v = "";
    }
}
