/*
 * Answers the Qywx callback URL check for events. It builds a WXBizMsgCrypt from the event token,
 * the AES key and the CorpID, then passes the msg_signature, timestamp, nonce and echostr query
 * values to VerifyURL. On return code 0 it writes the decrypted echo string as the whole response.
 * On any other code it appends that code to err.txt and sends an empty response.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.IO;
using Tencent;
using System.Text;

namespace helpdesk.wx
{
    public class check_qywx_server : System.Web.UI.Page
    {

        protected void Page_Load(object sender, EventArgs e)
        {
            string sToken = QywxParam.Event_Token;
            string sCorpID = QywxParam.CorpID;
            string sEncodingAESKey = QywxParam.Event_AESKey;
            // Debug-only trace. "~/err.txt" resolves to the application root, while the "err.txt"
            // used below resolves to this page's folder.
            if (HttpContext.Current.IsDebuggingEnabled)
            {
                File.AppendAllText(HttpContext.Current.Server.MapPath("~/err.txt"), sCorpID + "-", Encoding.Unicode);
            }
            WXBizMsgCrypt wxcpt = new WXBizMsgCrypt(sToken, sEncodingAESKey, sCorpID);
            string sVerifyMsgSig = HttpContext.Current.Request.QueryString["msg_signature"];
            string sVerifyTimeStamp = HttpContext.Current.Request.QueryString["timestamp"];
            string sVerifyNonce = HttpContext.Current.Request.QueryString["nonce"];
            string sVerifyEchoStr = HttpContext.Current.Request.QueryString["echostr"];
            if (HttpContext.Current.IsDebuggingEnabled)
            {
                File.AppendAllText(HttpContext.Current.Server.MapPath("err.txt"), sVerifyMsgSig + "-" + sVerifyTimeStamp + "-" + sVerifyNonce + "-" + sVerifyEchoStr, Encoding.Unicode);
            }
            int ret = 0;
            string sEchoStr = "";
            // sEchoStr is filled through ref and is written out only when ret is 0.
            ret = wxcpt.VerifyURL(sVerifyMsgSig, sVerifyTimeStamp, sVerifyNonce, sVerifyEchoStr, ref sEchoStr);

            if (ret != 0)
            {
                // The failure code is logged whether or not debugging is enabled.
                File.AppendAllText(HttpContext.Current.Server.MapPath("err.txt"), ret.ToString(), Encoding.Unicode);
                return;

            }
            else
            {
                if (HttpContext.Current.IsDebuggingEnabled)
                {
                    File.AppendAllText(HttpContext.Current.Server.MapPath("result.txt"), sEchoStr, Encoding.Unicode);

                }
                Response.Write(sEchoStr);
                return;
            }
        }
    }
}
