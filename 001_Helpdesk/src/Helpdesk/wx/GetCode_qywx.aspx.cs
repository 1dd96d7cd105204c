/*
 * Sends the browser to the Qywx authorization page, which later returns a code to the configured
 * Auto_Login_URL.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.Script.Serialization;
using System.Runtime.Serialization.Json;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace helpdesk.wx
{
    public class GetCode_qywx : System.Web.UI.Page
    {

        /// <summary>  
        /// 微信授权使用  
        /// </summary>  
        protected void Page_Load(object sender, EventArgs e)
        {

            // The return address is trimmed and then URL-encoded, because it travels as a query
            // parameter value.
            string Auto_Login_URL = Server.UrlEncode(QywxParam.GetWXKey("Auto_Login_URL").Trim());
            string ispc = Request["ispc"];
            string url = "";
            // An ispc value of "1" selects the wwopen qrConnect address with state=ispc; any other
            // value uses the connect/oauth2 authorize address with scope snsapi_base.
            if (ispc == "1")
            {
                url = QywxParam.Open_Work_URL + "wwopen/sso/qrConnect?appid=" + QywxParam.CorpID + "&agentid=" + QywxParam.AgentId + "&redirect_uri=" + Auto_Login_URL + "&state=ispc";
            }
            else
            {
                url = QywxParam.Open_URL + "connect/oauth2/authorize?appid=" + QywxParam.CorpID + "&redirect_uri=" + Auto_Login_URL + "&response_type=code&scope=snsapi_base&agentid=" + QywxParam.AgentId + "&state=STATE#wechat_redirect";
            }
            Response.Redirect(url);
        }
    }
}
