/*
 * Shows and adds manual log entries for one asset, only when R.IsSupport is true. On first load it
 * reads the asset's code and name as one '$'-joined scalar and keeps them, with the current user
 * name, in hidden fields. btn_add_Click later reads those fields to insert a parameterized log
 * row. It then rebinds gv_list and updates UpdatePanel2, so the new entry appears in the same
 * partial postback.
 */
using Helpdesk.BLL;
using System;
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
    public class Asset_New_Log : System.Web.UI.Page
    {
        protected HiddenField hf_name;
        protected HiddenField hf_code;
        protected HiddenField hf_opuser;
        protected ScriptManager ScriptManager1;
        protected UpdatePanel UpdatePanel1;
        protected TextBox txt_contents;
        protected Button btn_add;
        protected UpdatePanel UpdatePanel2;
        protected GridView gv_list;
        protected SqlDataSource SqlDataSource1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (R.IsSupport)
            {
                if (!string.IsNullOrEmpty(Request.QueryString["id"]))
                {
                    // Without an id in the query string, id stays 0 and the lookup below matches
                    // no asset.
                    id = int.Parse(Request.QueryString["id"]);
                }

                if (!Page.IsPostBack)
                {
                   // Joining code and name with '$' lets one scalar call return both. Split
                   // assumes neither value contains '$'. With no matching row the string is empty,
                   // and Split returns a single element.
                   string nameandcode = DBHelper.Instance.ExeScalar("select code+'$'+ name from helpdesk_asset where id=" + id.ToString()) + "";

                    hf_opuser.Value = UserHelper.GetUserName;
                    hf_code.Value = nameandcode.Split('$')[0];
                    hf_name.Value = nameandcode.Split('$')[1]; 
                }
            }
             
           
        }


        protected void btn_add_Click(object sender, EventArgs e)
        {
            string s = @"
            insert into helpdesk_asset_logs (pcid,pcname,optype,opdate,contents,opuser,code) 
            values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@code)
            ";

            // id is parsed again in Page_Load before this handler runs, as long as R.IsSupport is
            // true. pcname and code come from the hidden fields filled on first load, not from a
            // new lookup.
            SqlParameter[] parms = {
                new SqlParameter("@pcid",id),
                new SqlParameter("@pcname",hf_name.Value),
                 new SqlParameter("@optype","增加日志"),
                new SqlParameter("@contents",txt_contents.Text) ,
                new SqlParameter("@opuser",UserHelper.GetUserName) ,
                new SqlParameter("@code",hf_code.Value) 
                                  };
            DBHelper.Instance.ExeNonquery(s, parms);

            // Rebinding re-runs gv_list's data source so the inserted row is listed. Update then
            // refreshes UpdatePanel2's content in this response.
            gv_list.DataBind();
            UpdatePanel2.Update();

        }
        public int id = 0;
        public string v = "";
    }
}
