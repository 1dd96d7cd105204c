/*
 * Reads the enterprise messaging settings from app_data/qywx.xml and calls the HTTP API at Api
 * with them. Every property reads the XML again through GetWXKey on each access. Api, Open_URL and
 * Open_Work_URL fall back to built-in hosts when their entry is blank. AccessToken fetches a token
 * with CorpID and Secret and keeps it in the process-wide HttpRuntime cache. Msg_URL, GeUserInfo
 * and GetSingleQywxUser each build their request URLs from Api plus that token, and the two small
 * classes carry the fields read back.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Web;
using System.Web.Caching;
using Newtonsoft.Json.Linq;

namespace BRARITOR.HelpDesk
{
    /// <summary>
    /// 企业微信参数 (app_data/qywx.xml) 与接口
    /// </summary>
    public class QywxParam
    {
        const string ConfigXml = "~/app_data/qywx.xml";

        public static string GetWXKey(string key)
        {
            // Nothing is cached here, so each call reads the configuration XML again; the result
            // is not trimmed.
            return Helper.ReadConfigValue(Helper.ReadConfigXml(ConfigXml), key).ToString();
        }

        /// <summary>
        /// 设置项, 未设置时取默认值 (企业微信的主机)
        /// </summary>
        private static string GetWXKey(string key, string defaultValue)
        {
            // Because of Trim, an entry of only spaces counts as unset: "  " gives defaultValue.
            string value = GetWXKey(key).Trim();
            return value == "" ? defaultValue : value;
        }

        /// <summary>
        /// 接口地址 (qywx.xml 的 Api)
        /// </summary>
        public static string Api { get { return GetWXKey("Api", "https://qyapi.weixin.qq.com/cgi-bin/"); } }

        /// <summary>
        /// 手机端网页授权的主机 (qywx.xml 的 Open_URL)
        /// </summary>
        public static string Open_URL { get { return GetWXKey("Open_URL", "https://open.weixin.qq.com/"); } }

        /// <summary>
        /// 电脑端扫码登录的主机 (qywx.xml 的 Open_Work_URL)
        /// </summary>
        public static string Open_Work_URL { get { return GetWXKey("Open_Work_URL", "https://open.work.weixin.qq.com/"); } }

        /// <summary>
        /// These settings have no default and are not trimmed, so a blank entry reaches the API
        /// calls as an empty string.
        /// </summary>
        public static string CorpID { get { return GetWXKey("CorpID"); } }
        public static string AgentId { get { return GetWXKey("AgentId"); } }
        public static string Secret { get { return GetWXKey("Secret"); } }
        public static string Event_Token { get { return GetWXKey("Event_Token"); } }
        public static string Event_AESKey { get { return GetWXKey("Event_AESKey"); } }
        public static string Msg_Token { get { return GetWXKey("Msg_Token"); } }
        public static string Msg_AESKey { get { return GetWXKey("Msg_AESKey"); } }

        /// <summary>
        /// access_token, 缓存到过期前
        /// </summary>
        public static string AccessToken
        {
            get
            {
                // HttpRuntime.Cache is shared by all requests of the application, so one token
                // serves every user until it expires or is evicted.
                string token = HttpRuntime.Cache["qywx_access_token"] as string;
                if (token == null)
                {
                    // On a cache miss a new token is requested. CorpID and Secret are URL-encoded
                    // so that special characters survive the query string.
                    JObject o = JObject.Parse(HttpUtility2.SendGetHttpRequest(Api + "gettoken?corpid=" + HttpUtility.UrlEncode(CorpID) + "&corpsecret=" + HttpUtility.UrlEncode(Secret)));
                    // A missing errcode casts to null, and null != 0 is true, so a reply without
                    // errcode also throws with errmsg.
                    if ((int?)o["errcode"] != 0) throw new Exception("企业微信 gettoken: " + (string)o["errmsg"]);
                    token = (string)o["access_token"];
                    // Example: expires_in 7200 caches the token for 7140 seconds, so it is
                    // refreshed a minute before the server's lifetime ends. A missing expires_in
                    // is taken as 7200.
                    int expires = (int?)o["expires_in"] ?? 7200;
                    // This is an absolute expiry: reads do not extend it, so the entry drops out
                    // at the computed time.
                    HttpRuntime.Cache.Insert("qywx_access_token", token, null, DateTime.Now.AddSeconds(expires - 60), Cache.NoSlidingExpiration);
                }
                return token;
            }
        }

        public static string Msg_URL
        {
            // Each read may trigger a token fetch through AccessToken.
            get { return Api + "message/send?access_token=" + AccessToken; }
        }

        /// <summary>
        /// OAuth code 换成员身份
        /// </summary>
        public static qywxBasicInfo GeUserInfo(string code)
        {
            // Unlike AccessToken, an error reply does not throw here; errcode and errmsg are
            // handed back for the caller to check.
            JObject o = JObject.Parse(HttpUtility2.SendGetHttpRequest(Api + "user/getuserinfo?access_token=" + AccessToken + "&code=" + HttpUtility.UrlEncode(code)));
            qywxBasicInfo info = new qywxBasicInfo();
            // A missing errcode is stored as 0, the success value.
            info.errcode = (int?)o["errcode"] ?? 0;
            info.errmsg = (string)o["errmsg"];
            // Accepts the id under either UserId or userid. If both are absent, UserId is null.
            info.UserId = (string)(o["UserId"] ?? o["userid"]);
            info.DeviceId = (string)o["DeviceId"];
            return info;
        }

        public static QywxUserdetail GetSingleQywxUser(string userid)
        {
            JObject o = JObject.Parse(HttpUtility2.SendGetHttpRequest(Api + "user/get?access_token=" + AccessToken + "&userid=" + HttpUtility.UrlEncode(userid)));
            // Any non-zero or missing errcode yields null instead of an exception.
            if ((int?)o["errcode"] != 0) return null;
            // JSON fields are mapped to QywxUserdetail properties by name, and fields with no
            // matching property are dropped.
            return o.ToObject<QywxUserdetail>();
        }
    }

    /// <summary>
    /// Result of GeUserInfo; errcode 0 marks a successful reply.
    /// </summary>
    public class qywxBasicInfo
    {
        public int errcode { get; set; }
        public string errmsg { get; set; }
        public string UserId { get; set; }
        public string DeviceId { get; set; }
    }

    public class QywxUserdetail
    {
        public string userid { get; set; }
        public string name { get; set; }
        public List<int> department { get; set; }
        public string position { get; set; }
        public string mobile { get; set; }
        public string telephone { get; set; }
        public string email { get; set; }
        public string avatar { get; set; }
    }
}
