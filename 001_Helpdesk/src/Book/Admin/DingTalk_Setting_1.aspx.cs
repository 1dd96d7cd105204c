/*
 * Shows and saves the DingTalk app settings held in app_data/dd_config.xml. On first load each key
 * fills its textbox, and the autologin callback URL is shown in three places. Saving writes the
 * trimmed values back and then calls DeleteToken.
 */
using System;
using System.Web.UI.WebControls;
using System.Data;

namespace Book.Admin
{
    public partial class DingTalk_Setting_1 : System.Web.UI.Page
    {
        private string xml = "~/app_data/dd_config.xml";
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                DataTable dtConfig = Helper.ReadConfigXml(xml);
                txt_corpid.Text = Helper.ReadConfigValue(dtConfig, "CorpID").ToString();
                txt_agentId.Text = Helper.ReadConfigValue(dtConfig, "AgentId").ToString();
                txt_appSecret.Text = Helper.ReadConfigValue(dtConfig, "AppSecret").ToString();
                txt_appKey.Text=Helper.ReadConfigValue(dtConfig, "AppKey").ToString();
                txt_Auto_Login_URL.Text = Helper.ReadConfigValue(dtConfig, "Auto_Login_URL").ToString();
                // One computed URL for dd/autologin.aspx fills all three controls.
                txt_url.Text = txt_url2.Text = lbl_tip3.Text = Helper.GetFullUrl("dd/autologin.aspx") ;

            }
        }

        protected void btn_save_Click(object sender, EventArgs e)
        {
            DataTable dtConfig = Helper.ReadConfigXml(xml);
            // Keys and values are matched by position, so both arrays must keep the same order and
            // length.
            string[] keylist = { "CorpID", "AppKey", "AppSecret","AgentId","Auto_Login_URL"};
            string[] valuelist = { txt_corpid.Text.Trim(), txt_appKey.Text.Trim(), txt_appSecret.Text.Trim() ,txt_agentId.Text.Trim(),txt_Auto_Login_URL.Text.Trim()};
            Helper.UpdateConfigValue(xml, dtConfig, keylist, valuelist);
            Dd.DdParam.DeleteToken();
            Helper.Result(this, "操作成功");
   
        }
    }
}
