/*
 * Reads DingTalk settings from app_data/dd_config.xml, obtains an access token with them, and uses
 * it to look up users and send work notices. Every setting property rereads the file through
 * Helper.ReadConfigXml on each access. AccessToken lives in HttpRuntime.Cache under one key for
 * the whole application, so all requests share it until it expires or DeleteToken removes it.
 * Requests go out through HttpUtility2, and the lookup methods turn error responses into "" or
 * null rather than throwing.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Web.Caching;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using BRARITOR.HelpDesk;

namespace Dd
{
    /// <summary>
    /// 钉钉参数 (app_data/dd_config.xml) 与通讯录接口
    /// </summary>
    public class DdParam
    {
        const string ConfigXml = "~/app_data/dd_config.xml";

        public static string GetKey(string key)
        {
            return Helper.ReadConfigValue(Helper.ReadConfigXml(ConfigXml), key).ToString();
        }

        /// <summary>
        /// 设置项, 未设置时取默认值 (钉钉的主机)
        /// </summary>
        private static string GetKey(string key, string defaultValue)
        {
            // A blank or whitespace-only value is treated as unset, and the default is used.
            string value = GetKey(key).Trim();
            return value == "" ? defaultValue : value;
        }

        /// <summary>
        /// 旧版接口地址 (dd_config.xml 的 OApi)
        /// </summary>
        public static string OApi { get { return GetKey("OApi", "https://oapi.dingtalk.com/"); } }

        /// <summary>
        /// 新版接口地址 (dd_config.xml 的 Api)
        /// </summary>
        public static string Api { get { return GetKey("Api", "https://api.dingtalk.com/"); } }

        public static string CorpID { get { return GetKey("CorpID"); } }
        public static string AppKey { get { return GetKey("AppKey"); } }
        public static string AppSecret { get { return GetKey("AppSecret"); } }
        public static string AgentId { get { return GetKey("AgentId"); } }
        public static string Auto_Login_URL { get { return GetKey("Auto_Login_URL"); } }

        /// <summary>
        /// 登录页地址模板, 含 {redirect_uri} 与 {client_id}
        /// </summary>
        public static string Login_API { get { return GetKey("Login_API"); } }

        public static string AccessToken
        {
            get
            {
                // A cached token is returned without contacting the server.
                string token = HttpRuntime.Cache["dd_access_token"] as string;
                if (token == null)
                {
                    JObject o = JObject.Parse(HttpUtility2.SendGetHttpRequest(OApi + "gettoken?appkey=" + HttpUtility.UrlEncode(AppKey) + "&appsecret=" + HttpUtility.UrlEncode(AppSecret)));
                    // A missing errcode reads as null, and null != 0 is true, so a response
                    // without one throws as well.
                    if ((int?)o["errcode"] != 0) throw new Exception("钉钉 gettoken: " + (string)o["errmsg"]);
                    token = (string)o["access_token"];
                    // Without expires_in, 7200 seconds is assumed.
                    int expires = (int?)o["expires_in"] ?? 7200;
                    // Absolute expiry 60 seconds before the server's limit keeps a token from
                    // being used just as it lapses: 7200 gives a 7140-second cache life.
                    HttpRuntime.Cache.Insert("dd_access_token", token, null, DateTime.Now.AddSeconds(expires - 60), Cache.NoSlidingExpiration);
                }
                return token;
            }
        }

        /// <summary>
        /// 参数改变后丢弃旧的 access_token
        /// </summary>
        public static void DeleteToken()
        {
            // The next AccessToken read requests a new token with the current AppKey and
            // AppSecret.
            HttpRuntime.Cache.Remove("dd_access_token");
        }

        public static string Get_Username_By_UnionID(string unionid)
        {
            string json = HttpUtility2.SendPostHttpRequest(OApi + "topapi/user/getbyunionid?access_token=" + AccessToken,
                JsonConvert.SerializeObject(new { unionid = unionid }));
            JObject o = JObject.Parse(json);
            // A nonzero or missing errcode gives "".
            if ((int?)o["errcode"] != 0) return "";
            // If result is absent, ?. yields null, and the method returns "".
            return (string)o["result"]?["userid"] ?? "";
        }

        public static DdUserinfo Get_Userinfo_By_Name(string userid)
        {
            string json = HttpUtility2.SendPostHttpRequest(OApi + "topapi/v2/user/get?access_token=" + AccessToken,
                JsonConvert.SerializeObject(new { userid = userid }));
            JObject o = JObject.Parse(json);
            // Errors give null, so callers must check before use.
            if ((int?)o["errcode"] != 0) return null;
            JToken r = o["result"];
            DdUserinfo u = new DdUserinfo();
            u.userid = (string)r["userid"];
            u.unionid = (string)r["unionid"];
            u.name = (string)r["name"];
            u.email = (string)r["email"];
            u.mobile = (string)r["mobile"];
            u.department = new List<string>();
            // A missing dept_id_list is read as an empty array.
            foreach (JToken d in (JArray)r["dept_id_list"] ?? new JArray())
            {
                u.department.Add(d.ToString());
            }
            // "0" is added when the user has no departments, so the list is never empty.
            if (u.department.Count == 0) u.department.Add("0");
            return u;
        }
    }

    /// <summary>
    /// userAccessToken 的回应
    /// </summary>
    public class LoginToken
    {
        public string accessToken { get; set; }
        public string refreshToken { get; set; }
        public int expireIn { get; set; }
        public string corpId { get; set; }
    }

    /// <summary>
    /// Filled by Get_Userinfo_By_Name, which does not set nick.
    /// </summary>
    public class DdUserinfo
    {
        public string userid { get; set; }
        public string unionid { get; set; }
        public string nick { get; set; }
        public string name { get; set; }
        public string email { get; set; }
        public string mobile { get; set; }
        public List<string> department { get; set; }
    }

    /// <summary>
    /// 钉钉工作通知
    /// </summary>
    public class DdHelper
    {
        /// <summary>
        /// Only the exact setting "1" turns notices on.
        /// </summary>
        public static bool IsSendDdNotice
        {
            get { return Helper.GetWebconfig("is_dd_notice") == "1"; }
        }

        /// <summary>
        /// 向 toUser (登录名, 以 , ; | 分隔) 发送链接消息
        /// </summary>
        public static string SendNotice(string toUser, string subject, string contents, string title, string url)
        {
            List<string> users = new List<string>();
            // Full-width comma and semicolon are also separators. Blanks are dropped, so "a, b；;c"
            // gives a, b and c.
            foreach (string s in (toUser ?? "").Split(new char[] { ',', ';', '|', '，', '；' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (s.Trim() != "") users.Add(s.Trim());
            }
            // Returns this message instead of calling the API, so callers get text back in both
            // cases.
            if (users.Count == 0) return "收件人为空";
            // The link title joins subject and title with a space, and the recipients are sent as
            // one comma-separated userid_list.
            var msg = new
            {
                agent_id = DdParam.AgentId,
                userid_list = string.Join(",", users),
                msg = new
                {
                    msgtype = "link",
                    link = new { title = subject + " " + title, text = contents, messageUrl = url, picUrl = "@lALOACZwe2Rk" }
                }
            };
            // The raw response body is returned; callers must read its errcode to learn whether
            // the send succeeded.
            return HttpUtility2.SendPostHttpRequest(DdParam.OApi + "topapi/message/corpconversation/asyncsend_v2?access_token=" + DdParam.AccessToken,
                JsonConvert.SerializeObject(msg));
        }
    }
}

namespace BRARITOR.HelpDesk
{
    /// <summary>
    /// 钉钉新版接口的请求 (access token 在地址或请求体中)
    /// </summary>
    public class DdHttpUtility
    {
        public static string SendGetHttpRequest(string url, string contentType)
        {
            // Sends a GET with neither a content type nor a body.
            return HttpUtility2.Send("GET", url, null, null);
        }

        public static string SendPostHttpRequestOld(string url, string contentType, string data)
        {
            return HttpUtility2.Send("POST", url, contentType, data);
        }
    }
}
