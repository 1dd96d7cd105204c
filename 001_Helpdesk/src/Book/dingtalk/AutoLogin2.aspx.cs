/*
 * Completes a DingTalk sign-in from an authorization code and signs the matching user into the
 * helpdesk. The code is exchanged for a user access token, and the token is used to fetch the
 * caller's unionid. The unionid is then mapped to a DingTalk user, whose profile is inserted into
 * or updated in users_users. The stored row drives three cookies: the userinfo cookie, a forms
 * authentication cookie, and a protected ddusername cookie that autologin.aspx reads on later
 * visits. The page then redirects to default.aspx.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Security.Cryptography;

namespace Book.dingtalk
{
    public partial class autologin2 : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string tmpAuthCode = Request.QueryString["code"];
            string appKey = Dd.DdParam.AppKey;
            string appSecret = Dd.DdParam.AppSecret;
            string grantType = "authorization_code";
            string reqdata = "{ \"clientId\" : \"" + appKey + "\", \"clientSecret\" : \"" + appSecret + "\", \"code\" : \"" + tmpAuthCode + "\", \"grantType\" : \"" + grantType + "\"}";
            string json = DdHttpUtility.SendPostHttpRequestOld(Dd.DdParam.Api + "v1.0/oauth2/userAccessToken", "application/json", reqdata);
            System.Web.Script.Serialization.JavaScriptSerializer jsonserializer = new System.Web.Script.Serialization.JavaScriptSerializer();
            Dd.LoginToken obj = new Dd.LoginToken();
            obj = jsonserializer.Deserialize(json, typeof(Dd.LoginToken)) as Dd.LoginToken;
            string userAccessToken = obj.accessToken;
            string path = HttpContext.Current.Request.ApplicationPath;
            // The cookies below use this path: the application path, or the apppath web.config
            // value when it is set.
            if (Helper.GetWebconfig("apppath") != "") path = Helper.GetWebconfig("apppath");
            json = DdHttpUtility.SendGetHttpRequest(Dd.DdParam.Api + "v1.0/contact/users/me?x-acs-dingtalk-access-token=" + userAccessToken, "application/json");
            Dd.DdUserinfo userinfo = new Dd.DdUserinfo();
            userinfo = jsonserializer.Deserialize(json, typeof(Dd.DdUserinfo)) as Dd.DdUserinfo;
            string unionid = userinfo.unionid;
            // A null or empty username stops the login here with a message, and no cookies are
            // set.
            string username = Dd.DdParam.Get_Username_By_UnionID(unionid);
            if (string.IsNullOrEmpty(username))
            {
                Response.Write("访问ip不在白名单之中");
                return;
            }
            Dd.DdUserinfo obj2 = Dd.DdParam.Get_Userinfo_By_Name(username);
            string id = obj2.userid;
            string name = obj2.name;
            string email = obj2.email;
            string mobile = obj2.mobile;
            string deptname = "";
            // Only the first department is used. An id that int.Parse rejects is replaced with
            // "0", so only a parsable number is concatenated into the lookup. If the lookup
            // throws, deptname stays empty.
            string deptid = obj2.department[0];
            try { int a =int .Parse( obj2.department[0]); }
            catch {deptid = "0"; }
            try
            {
                deptname = DBHelper.Instance.ExeScalar("select deptname from dd_dept where deptid=" + deptid)?.ToString()??"";
            }
            catch { }
            string strsql = "";
            // This is an upsert keyed on the DingTalk userid stored as username. A new row gets
            // the default avatar images/avtor.jpg. An existing row keeps its avatar and has its
            // name, phone, department, email and unionid refreshed. Every value passes through
            // SqlText.
            strsql = " if(not exists (select  * from users_users where username='" + SqlText(id) + "') )  begin insert into users_users (username,displayname,Department,tel,email,avtor,unionid) values ('" + SqlText(id) + "','" + SqlText(name) + "','" + SqlText(deptname) + "','" + SqlText(mobile) + "','" + SqlText(email) + "','images/avtor.jpg','" + SqlText(unionid) + "') end "; //不存在则新建
            strsql = strsql + " else ";  //存在则更新
            strsql = strsql + " begin update users_users set displayname='" + SqlText(name) + "',tel='" + SqlText(mobile) + "' , department='" + SqlText(deptname) + "', email='" + SqlText(email) + "', unionid='" + SqlText(unionid) + "' where username='" + SqlText(id) + "'  end";
            DBHelper.Instance.ExeNonquery(strsql);
            // The row is read back so that uid, isenable, avatar and roles come from the database
            // rather than from DingTalk.
            DataTable dtnew = DBHelper.Instance.ExeDataSet(" select * from users_users where username='" + SqlText(id) + "'").Tables[0];

            DataRow dr = dtnew.Rows[0];
            // A disabled account ends here, after its profile has already been written.
            if (dr["isenable"].ToString() == "0")
            {
                dtnew = null;
                Response.Write("账户被禁用");
                return;
            }

            // Session values left from an earlier login in this session are cleared before the new
            // identity is issued.
            Session["SessionMyUsername"] = null;
            Session["SessionMyID"] = null;
            Session["MyRole"] = null;
            name = dr["displayname"].ToString();
            string dept = dr["department"].ToString();
            string roles = R.GetUserRolesString(dr["uid"].ToString());

            HttpContext.Current.Response.Cookies["userinfo"]["userid"] = dr["uid"].ToString();
            HttpContext.Current.Response.Cookies["userinfo"]["username"] = HttpContext.Current.Server.UrlEncode(dr["username"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["avtor"] = HttpContext.Current.Server.UrlEncode(dr["avtor"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["displayname"] = HttpContext.Current.Server.UrlEncode(dr["displayname"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["deptname"] = HttpContext.Current.Server.UrlEncode(dr["Department"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["roles"] = HttpContext.Current.Server.UrlEncode(roles);
            // The password entry is always blank on this login path.
            HttpContext.Current.Response.Cookies["userinfo"]["password"] = "";
            HttpContext.Current.Response.Cookies["userinfo"].Expires = System.DateTime.Now.AddDays(30);
            HttpContext.Current.Response.Cookies["userinfo"].Path = path;
            // The ticket name is the numeric uid and its user data is the role string. The ticket
            // expires after 7 days even though the cookie carrying it is kept for 30, so forms
            // authentication rejects it from day 7 on.
            FormsAuthenticationTicket authTicket = new FormsAuthenticationTicket(1, dr["uid"].ToString(), DateTime.Now, DateTime.Now.AddDays(7), true, roles);
            string authCookieStr = FormsAuthentication.Encrypt(authTicket);
            HttpCookie authCookie = new HttpCookie(FormsAuthentication.FormsCookieName, authCookieStr);
            authCookie.Path = path;
            authCookie.Expires = System.DateTime.Now.AddDays(30);
            HttpContext.Current.Response.Cookies.Add(authCookie);
            HttpCookie cookie2 = new HttpCookie("ddusername");
            // The DingTalk userid is protected with MachineKey under the purpose "ddusername",
            // then Base64 and URL encoded. ReadDdUsername in autologin.aspx reverses these steps
            // with the same purpose, so changing either side breaks the silent login.
            cookie2.Value = Server.UrlEncode(Convert.ToBase64String(MachineKey.Protect(System.Text.Encoding.UTF8.GetBytes(id ?? ""), "ddusername")));
            cookie2.Expires = System.DateTime.Now.AddDays(30);
            cookie2.Path = path;
            Response.Cookies.Add(cookie2);
            Response.Redirect("../default.aspx");
        }

        /// <summary>
        /// Doubles single quotes so the value fits inside a quoted SQL literal, and treats null as
        /// empty. For example, a'b becomes a''b.
        /// </summary>
        private static string SqlText(string value)
        {
            return (value ?? "").Replace("'", "''");
        }

        /// <summary>
        /// Computes an HMAC-SHA256 of message keyed by secret and returns it as Base64. ASCII
        /// encoding turns non-ASCII characters into '?' before hashing. A null secret is treated as
        /// empty, while a null message makes GetBytes throw.
        /// </summary>
        string hash_hmac2(string message, string secret)
        {
            secret = secret ?? "";
            var encoding = new System.Text.ASCIIEncoding();
            byte[] keyByte = encoding.GetBytes(secret);
            byte[] messageBytes = encoding.GetBytes(message);
            using (var hmacsha256 = new HMACSHA256(keyByte))
            {
                byte[] hashmessage = hmacsha256.ComputeHash(messageBytes);
                return Convert.ToBase64String(hashmessage);
            }
        }

        public long GetTimeStamp()
        {
            // Milliseconds since the Unix epoch in UTC; one second after the epoch gives 1000.
            return Convert.ToInt64((DateTime.UtcNow - new DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalMilliseconds);
        }
    }
}
