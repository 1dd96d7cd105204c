/*
 * Lets a user reassign an asset's end user, then logs the change and can notify the default
 * supporter. First load finds the asset by the assettag query value, fills the text boxes and
 * keeps id, enduser, displayname and dept in view state as the old values. save_Click updates the
 * asset by the tag box and writes a log row comparing the old values with the new ones. When
 * notice=1 it sends mail, Wx and Dd notices, each under its own switch, then redirects to
 * pc_detail.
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
    public partial class pcinfo : System.Web.UI.Page
    {
        /// <summary>
        /// The raw assettag query value, read on every request.
        /// </summary>
        public string _assettag = ""; 
        protected void Page_Load(object sender, EventArgs e)
        {
            _assettag = Request.QueryString["assettag"];

            if (!Page.IsPostBack)
            {
                // A missing tag becomes an empty string before quotes are doubled. With no
                // matching row the boxes stay blank and no view state is set.
                string sql = " select * from helpdesk_asset where code='" + (_assettag ?? "").Replace("'", "''") + "'";
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                if (ds.Tables.Count > 0)
                {
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        DataRow dr = ds.Tables[0].Rows[0];

                        assettag.Text = dr["code"].ToString();
                        pcname.Text =  dr["name"].ToString();
                        // These view-state values survive the postback and serve as the old values
                        // in the log text. pcid must be present, because the log insert calls
                        // ToString on it directly.
                        ViewState["pcid"] = dr["id"].ToString();
                        ViewState["enduser"] = enduser.Text = dr["enduser"].ToString();
                        ViewState["displayname"] = displayname.Text = dr["displayname"].ToString();
                        ViewState["dept"] = dept.Text = dr["dept"].ToString();

                    }
                }
            }
        }

        protected void save_Click(object sender, EventArgs e)
        {

            // The update is keyed by the posted assettag box, not by the stored id.
            string sql = " update helpdesk_asset set  enduser=@enduser,displayname=@displayname, dept=@dept  where code=@assettag " ;
            string uname = UserHelper.GetUserName;
                  SqlParameter[] parameters = new SqlParameter[]{ 
                         new SqlParameter("@assettag",assettag.Text)
                        ,new SqlParameter("@enduser",enduser.Text)
                        ,new SqlParameter("@displayname", displayname.Text)
                        ,new SqlParameter("@dept",dept.Text)
                        
                    };
            DBHelper.Instance.ExeNonquery(sql, parameters);



            //记录日志


          
            string actualurl =  Helper.GetFullUrl("helpdesk/Asset_New_Log.aspx?id="+ViewState["pcid"] ?.ToString());
            // Old and new values run together without separators: dept D1, display name N1 and
            // user u1 read as D1N1u1.
            string contents = pcname.Text + "资产 使用者从 " + ViewState["dept"]?.ToString() + ViewState["displayname"]?.ToString() + ViewState["enduser"]?.ToString()
                                   + " 变更为 " + dept.Text + displayname.Text + enduser.Text +", 备注为"+note.Text+ " 详细请点击 " + actualurl;


            // The log row takes its id from view state and its name and tag from the boxes; opdate
            // uses the database clock.
            sql = @"
insert into helpdesk_asset_logs (pcid,pcname,optype,opdate,contents,opuser,code) 
values (@pcid,@pcname,@optype,getdate(),@contents,@opuser,@code)
";
            parameters = new SqlParameter[]{ 
                        new SqlParameter("@pcid",ViewState["pcid"].ToString()),
                         new SqlParameter("@opuser",uname),
                       new SqlParameter("@pcname", pcname.Text),
                       new SqlParameter("@optype","盘点变更"),
                       new SqlParameter("@contents",contents),
                        new SqlParameter("@code",assettag.Text)
                    };
            DBHelper.Instance.ExeNonquery(sql, parameters);

            // Notices go out only when the notice parameter is exactly "1"; each channel is
            // checked on its own.
            if (Request["notice"] == "1")
            {
                string subject = "资产变更通知";

                if (Helper.IsSendmail)
                {
                    string toEmail = U.GetDefaultSupporterEmail();


                    Helper.Sendmail(toEmail, subject, contents);
                }


                if (WxHelper.IsSendWxNotice)
                {
                    string toWxuser = U.GetDefaultSupporterName();
                    actualurl = Helper.GetFullUrl("m/pc_detail.aspx?pcname=" + pcname.Text);

                    // The Wx text is rebuilt with an HTML anchor to the mobile detail page in
                    // place of the plain URL.
                    contents = pcname.Text + "资产 使用者从 " + ViewState["dept"]?.ToString() + ViewState["displayname"]?.ToString() + ViewState["enduser"]?.ToString()
                                    + " 变更为 " + dept.Text + displayname.Text + enduser.Text + "  备注为" + note.Text+ " 详见 <a href=\""+ actualurl 
                        + "\">此处</a>";
                    WxHelper.SendNotice(toWxuser, contents);
                }




                if (Dd.DdHelper.IsSendDdNotice)
                {

                    string toUser = U.GetDefaultSupporterName();
                    // The Dd text carries no link; the URL and the asset name are passed as
                    // separate arguments.
                    contents = pcname.Text + "资产 使用者从 " + ViewState["dept"]?.ToString() + ViewState["displayname"]?.ToString() + ViewState["enduser"]?.ToString()
                                    + " 变更为 " + dept.Text + displayname.Text + enduser.Text + "  备注为" + note.Text;
                    actualurl = Helper.GetFullUrl("m/pc_detail.aspx?pcname=" + pcname.Text);
                    Dd.DdHelper.SendNotice(toUser, subject, contents, pcname.Text, actualurl);

                }
            }
            // After saving, the browser is sent to the detail page for the saved tag.
            Response.Redirect("pc_detail.aspx?assettag=" + assettag.Text);
        }
    }
}
