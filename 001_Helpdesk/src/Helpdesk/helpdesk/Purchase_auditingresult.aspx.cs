/*
 * Prepares and sends the result mail for an audited purchase session. On first load it reads the
 * session named by the sid query value and fills the recipient box with the applicant's email. It
 * writes a message with the verdict and a link built from the request host and the application
 * path. Button1_Click mails whatever the user left in the boxes.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Helpdesk.BLL;
using System.Data.SqlClient;

namespace Helpdesk.Helpdesk
{
    public partial class Purchase_auditingresult : Auditbasepage
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!this.Page.IsPostBack)
            {

                // When the "issendmail" setting is "0", the send button is disabled.
                if (Helper.GetWebconfig("issendmail") == "0")
                {

                    Button1.Enabled = false;

                }

                string auditres = "";
                // int.Parse throws if sid is missing or not numeric; the parsed int is what is
                // joined into the query.
                SqlDataReader sdr = DBHelper.Instance.ExeDataReader(" select * from purchase_session_lists where id=" + int.Parse(Request.QueryString["sid"]));
                sdr.Read();
                if (sdr.HasRows)
                {
                    to.Text = sdr["appemail"].ToString();

                    // auditstatus "1" maps to the approved text and "-1" to the refused text; any
                    // other value leaves auditres empty in the message.
                    if (sdr["auditstatus"].ToString() == "1")
                    {
                        auditres = "通过";
                    }
                    if (sdr["auditstatus"].ToString() == "-1")
                    {
                        auditres = "拒绝";
                    }

                    note.Text = "您的采购申请审核解决是： " + auditres + "，详细情况请到 http://" + Request.Url.Host + AppHelper.GetAppPath() + " 查看";


                }

                sdr.Close();


            }
        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            // Full-width commas become ASCII commas and line breaks are removed, so an address
            // list typed either way turns into one comma-separated line.
            Helper.Sendmail(to.Text.Replace("，", ",").Replace("\r\n", ""), "采购申请审核通知", note.Text);

        }
    }
}
