/*
 * Lists the accessories bound to an asset and handles unbinding one of them. For t=unbind, when
 * R.IsSupport is true, it clears the accessory's pcid and pcassettag only if it is still linked to
 * the given asset. It then writes a log row naming both the asset and the accessory, and ends the
 * response. Otherwise it only parses the asset id for the page.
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
    public class Asset_New_PjList : System.Web.UI.Page
    {
        protected ListView lv_lists;
        protected SqlDataSource sds;

        protected void Page_Load(object sender, EventArgs e)
        {

            if (Request["t"]=="unbind" && R.IsSupport)
            {  
                // Both values go through int.Parse and back to text, so only numeric ids reach the
                // concatenated SQL; non-numeric input throws before any update.
                string id =int.Parse(Request["id"]).ToString();
                string pcid=int.Parse(Request["pcid"]).ToString();

                // The pcid condition means nothing changes when the accessory is not linked to
                // that asset. Zero affected rows ends the response with no log row written.
                if (DBHelper.Instance.ExeNonquery("update helpdesk_asset_pj set pcid='',pcassettag='' where id=" + id + " and pcid=" + pcid) == 0) Response.End();


                //写入日志
                DataRow drpj = DBHelper.Instance.ExeDataSet(" select assetname,assettag from helpdesk_asset_pj where id=" + id).Tables[0].Rows[0];
                // Only the link columns were cleared, so the accessory's name and tag can still be
                // read back for the log.
                DataRow dr = DBHelper.Instance.ExeDataSet("select name, code  from helpdesk_asset where id=" + pcid).Tables[0].Rows[0];

                string opuser=UserHelper.GetUserName  ;

                // The log row records both sides: the asset's name and code, and the accessory's
                // name and tag. The contents text names the acting user.
                string sql = " insert into helpdesk_asset_logs (pcid,pcname, optype,opdate,contents,opuser,code,pjcode,pjname) values (@pcid,@pcname, @optype,getdate(),@contents,@opuser,@code,@pjcode,@pjname) ";
                SqlParameter[] parms = { 
                                      new SqlParameter("@pcid",pcid),
                                      new SqlParameter("@pcname", dr["name"].ToString()),
                                      new SqlParameter("@code", dr["code"].ToString()),
                                      new SqlParameter("@pjname", drpj["assetname"].ToString()),
                                      new SqlParameter("@pjcode", drpj["assettag"].ToString()),
                                      new SqlParameter("@opuser", opuser),
                                        new SqlParameter("@optype", "解除绑定"),
                                        new SqlParameter("@contents",opuser + "解除了对配件"+drpj["assetname"].ToString()+" 的绑定")
                                  };

                DBHelper.Instance.ExeNonquery(sql, parms);

                Response.End();
            }

            

            // Without an id in the query string, id stays 0.
            if (!string.IsNullOrEmpty(Request.QueryString["id"]))
            {
                id = int.Parse(Request.QueryString["id"]);
            }
        }
        public int id = 0;
    }
}
