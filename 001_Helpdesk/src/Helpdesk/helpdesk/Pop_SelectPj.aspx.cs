/*
 * When called with t=add, binds a part from helpdesk_asset_pj to an asset and records the binding
 * in helpdesk_asset_logs. Otherwise it fills the part category dropdown on first load. The asset
 * and the part are looked up first, so their codes and names can go into both the update and the
 * log text.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using System.Data;
using System.Data.SqlClient;

namespace helpdesk.helpdesk
{
    public partial class Pop_SelectPj : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if(Request["t"]=="add" && R.IsSupport)
            {
                // Both ids pass through int.Parse, so only digits reach the concatenated SQL; a
                // missing or non-numeric id throws.
                string pcid = int.Parse(Request["pcid"]).ToString(); 
                string apid= int.Parse(Request["id"]).ToString();
                string opuser = UserHelper.GetUserName;
                // 获取资产信息
                DataRow dr1 = DBHelper.Instance.ExeDataSet("select code, name from helpdesk_asset where id="+pcid).Tables[0].Rows [0];                    
                // Reached only if the lookup found a row; with no asset for that id, Rows[0]
                // throws before any change is made.
                string pccode = dr1["code"].ToString ();
                string pcname = dr1["name"].ToString();

                //获取配件信息
                dr1 = DBHelper.Instance.ExeDataSet("select assetname,assettag from helpdesk_asset_pj where id=" + apid).Tables[0].Rows[0];
                string pjname = dr1["assetname"].ToString();
                string pjcode = dr1["assettag"].ToString();


                // 更新
                string strsql = " update helpdesk_asset_pj set pcid="+pcid +", pcassettag=@pcassettag where id="+apid ;

                // The update sets the part's pcid and stores the asset's code as pcassettag.
                SqlParameter[] sp1 = new SqlParameter[] {
                new SqlParameter("@pcassettag", pccode),
                 };

                DBHelper.Instance.ExeNonquery(strsql, sp1);

                //记录
                strsql = @" insert into helpdesk_asset_logs (pcid, pcname, optype,opdate,contents,opuser,code,pjname,pjcode) 
                values (@pcid, @pcname, @optype,getdate(),@contents,@opuser,@code,@pjname,@pjcode) ";

                SqlParameter[] sp2 = new SqlParameter[] {
                new SqlParameter("@pcid", pcid),
                new SqlParameter("@pcname", pcname),
                new SqlParameter("@code", pccode),
                new SqlParameter("@opuser", opuser),
                new SqlParameter("@optype", "绑定配件"),
                new SqlParameter("@pjname", pjname),
                new SqlParameter("@pjcode", pjcode),
                new SqlParameter("@contents", opuser + "把" + pjname + "(" + pjcode + ")的" + "配件绑定到了" + pcname + "(" + pccode + ")资产上"),


                 };

                // The update and this insert are separate calls, so the log is written only after
                // the update has run.
                DBHelper.Instance.ExeNonquery(strsql, sp2);

                // Ends the response so the add request returns no page markup.
                Response.End(); return;


            }


            if (!Page.IsPostBack)
            {
                PCHelper.BindPcParam(ddl_types, "pjcat");
            }
        }
    }
}
