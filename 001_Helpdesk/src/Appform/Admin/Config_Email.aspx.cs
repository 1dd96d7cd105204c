/*
 * Admin page for SMTP mail settings. On first load it fills the form from the XML file through
 * Helper.ReadConfigXml and ReadConfigValue, and reads the send-mail switch from the web config.
 * Saving and the test mail both write the form back into that file through update(). The switch
 * link turns the .NET-mail flag off and moves to the EWS settings page.
 */
using System;
using System.Data;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

namespace Appform.Admin
{
    /// <summary>
    /// SMTP 邮件设置 (app_data/email.xml), Config_Email_EWS 在 isusenetsendmail 为 1 时转到此页
    /// </summary>
    public class Config_Email : System.Web.UI.Page
    {
        protected HtmlInputCheckBox cb_issendmail, cb_enablessl;
        protected TextBox txt_smtpserver, txt_smtpport, txt_smtpusername, txt_smtppassword, txt_mailfrom, txt_displayname, txt_text;
        public string xmlpath = "~/app_data/email.xml";
        protected void Page_Load(object sender, EventArgs e)
        {
            // Filling the fields only on first load keeps the values the user posted from being
            // overwritten before the click handlers read them.
            if (!Page.IsPostBack)
            {
                cb_issendmail.Checked = Helper.GetWebconfig("issendmail") == "1";
                DataTable dtConfig = Helper.ReadConfigXml(xmlpath);
                txt_smtpserver.Text = Helper.ReadConfigValue(dtConfig, "smtpserver").ToString();
                txt_smtpport.Text = Helper.ReadConfigValue(dtConfig, "smtpport").ToString();
                // The password is never loaded into its box, so the box is always blank when the
                // page opens.
                txt_smtpusername.Text = Helper.ReadConfigValue(dtConfig, "smtpusername").ToString();
                txt_mailfrom.Text = Helper.ReadConfigValue(dtConfig, "mailfrom").ToString();
                cb_enablessl.Checked = Helper.ReadConfigValue(dtConfig, "enablessl").ToString() == "1";
                txt_displayname.Text = Helper.ReadConfigValue(dtConfig, "displayname").ToString();
            }
        }
        /// <summary>
        /// Writes by row position in the XML's first table: rows 0 to 6 are server, port, user
        /// name, password, sender address, SSL flag and display name, with the value in column 1.
        /// Reordering the file's entries would put values under the wrong keys.
        /// </summary>
        public void update()
        {
            DataSet ds = Helper.Readxml(xmlpath);
            ds.Tables[0].Rows[0][1] = txt_smtpserver.Text;
            ds.Tables[0].Rows[1][1] = txt_smtpport.Text;
            ds.Tables[0].Rows[2][1] = txt_smtpusername.Text;
            // A blank password box keeps the stored password, because the box never shows it.
            if (txt_smtppassword.Text != "")
            {
                ds.Tables[0].Rows[3][1] = txt_smtppassword.Text;
            }
            ds.Tables[0].Rows[4][1] = txt_mailfrom.Text;
            ds.Tables[0].Rows[5][1] = cb_enablessl.Checked ? "1" : "0";
            ds.Tables[0].Rows[6][1] = txt_displayname.Text;
            // Overwrites the whole file at its physical path.
            ds.WriteXml(Server.MapPath(xmlpath));
        }
        protected void Button1_Click(object sender, EventArgs e)
        {
            update();
            Helper.UpdateWebconfig("issendmail", cb_issendmail.Checked ? "1" : "0");
            Helper.Result(this, "保存成功");
        }

        protected void btn_test_Click(object sender, EventArgs e)
        {
            // The form is saved before the test, so the mail goes out after the entered values are
            // on disk, even if the user never presses Save. The recipient comes from txt_text.
            update();
            Helper.Sendmail(txt_text.Text, "test email", "你能收到此封邮件说明邮件配置正确。");
            Helper.Result(this, "请检查邮箱");
        }
        protected void lb_switch_Click(object sender, EventArgs e)
        {
            Helper.UpdateWebconfig("isusenetsendmail", "0");
            Response.Redirect("Config_Email_EWS.aspx");
        }
    }
}
