/*
 * Edits the Exchange Web Services mail settings kept in app_data/email.xml, plus two web.config
 * switches. The page only stays open when isusenetsendmail is "0"; otherwise it redirects to
 * Config_Email.aspx. lb_switch flips that switch to "1" and goes there. Read fills the form by key
 * on first load, while update writes back by fixed row position; both the save button and the test
 * button call update first.
 */
using System;
using System.Data;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace Appform.Admin
{
    public partial class Config_Email_EWS : System.Web.UI.Page
    {
        public string xmlpath = "~/app_data/email.xml";
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Helper.GetWebconfig("isusenetsendmail") == "0")
            {

            }
            else
            {
                // Response.Redirect with one argument ends the response, so nothing below runs
                // when the other mail mode is active.
                Response.Redirect("Config_Email.aspx");
            }
            if (!Page.IsPostBack)
            {
                cb_issendmail.Checked = Helper.GetWebconfig("issendmail").ToString() == "1";
                Read();
            }
        }
        public void Read()
        {
            DataTable dtConfig = Helper.ReadConfigXml(xmlpath);
            txt_ews_username.Text = Helper.ReadConfigValue(dtConfig, "ews_username").ToString();

            txt_ews_password.Text = Helper.ReadConfigValue(dtConfig, "ews_password").ToString();
            txt_ews_domain.Text = Helper.ReadConfigValue(dtConfig, "ews_domain").ToString();
            txt_ews_mail.Text = Helper.ReadConfigValue(dtConfig, "ews_mail").ToString();
            txt_ews_exchangewebservice.Text = Helper.ReadConfigValue(dtConfig, "ews_exchangewebservice").ToString();
            txt_organizer.Text = Helper.ReadConfigValue(dtConfig, "organizer").ToString();
            try
            {
                // If the stored version is not in the list, FindByValue returns null. The
                // resulting exception is swallowed and the default selection stays.
                string ews_exchangeversion = Helper.ReadConfigValue(dtConfig, "ews_exchangeversion").ToString();
                ddl_ews_exchangeversion.Items.FindByValue(ews_exchangeversion).Selected = true;
            }
            catch { }



        }
        public void update()
        {
            DataSet ds = Helper.Readxml(xmlpath);
           // Rows 7 to 13 of the first table are addressed by position, so email.xml must keep its
           // rows in this order. Read looks the same values up by key instead.
           ds.Tables[0].Rows[7][1] = txt_organizer.Text;
           ds.Tables[0].Rows[8][1] = txt_ews_username.Text;
            // A blank password box keeps the stored password unchanged.
            if (txt_ews_password.Text != "")
            {
               ds.Tables[0].Rows[9][1] = txt_ews_password.Text;
            }
           ds.Tables[0].Rows[10][1] = txt_ews_domain.Text;
            ds.Tables[0].Rows[11][1] = txt_ews_exchangewebservice.Text;
            ds.Tables[0].Rows[12][1] = ddl_ews_exchangeversion.SelectedItem.Value;
            ds.Tables[0].Rows[13][1] = txt_ews_mail.Text;
           
            ds.WriteXml(Server.MapPath(xmlpath));
        }
        protected void Button1_Click(object sender, EventArgs e)
        {
            update();
            Helper.UpdateWebconfig("issendmail", cb_issendmail.Checked ? "1" : "0");
            Helper.UpdateWebconfig("isusenetsendmail", "0");
            Helper.Result(this, "保存成功");
        }

        protected void btn_test_Click(object sender, EventArgs e)
        {
            // The form is saved first, so the stored settings match the form when the test mail to
            // the address in txt_text is sent.
            update();
            Helper.SendmailViaEWS(txt_text.Text, "test email", "你能收到此封邮件说明邮件配置正确。");
            Helper.Result(this, "请检查邮箱");

        }
        protected void lb_switch_Click(object sender, EventArgs e)
        {
            Helper.UpdateWebconfig("isusenetsendmail", "1");
            Response.Redirect("Config_Email.aspx");
        }

    }
}
