/*
 * Entry point for DingTalk login that reuses a remembered identity when it can. A valid ddusername
 * cookie is decoded back to a username and checked against users_users. It is then turned into the
 * same userinfo and forms authentication cookies that AutoLogin2.aspx issues. Without such a
 * cookie, the request is sent to GetCode_dd.aspx to obtain an auth code, or, when an authcode is
 * already present, on to AutoLogin2.aspx to complete the exchange.
 */
using System;
using System.Data;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.Security;

namespace Book.dingtalk
{
    public partial class autologin : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string path = HttpContext.Current.Request.ApplicationPath;
            if (Helper.GetWebconfig("apppath") != "") path = Helper.GetWebconfig("apppath");
            string dd_username = null;
            if (Request.Cookies["ddusername"] != null && !string.IsNullOrEmpty(Request.Cookies["ddusername"].Value))
            {
                // A cookie that fails to decode yields null and falls through to the code flow
                // below.
                dd_username = ReadDdUsername(Server.UrlDecode(Request.Cookies["ddusername"].Value));
            }
            if (dd_username != null)
            {
                // Quotes are doubled before the name goes into the SQL text.
                DataTable dt1 = DBHelper.Instance.ExeDataSet(" select * from users_users where username='" + (dd_username ?? "").Replace("'", "''") + "'").Tables[0];
                if (dt1.Rows.Count == 0)
                {
                    // For an unknown user, the cookie is replaced with one dated 7 days in the
                    // past, which makes the browser drop it; its value does not matter. The next
                    // visit then takes the code flow, where AutoLogin2 inserts the user again.
                    HttpCookie cookie2 = new HttpCookie("ddusername");
                    cookie2.Value = Server.UrlEncode(Helper.SimpleEncryptStr(dd_username));
                    cookie2.Expires = System.DateTime.Now.AddDays(-7);
                    cookie2.Path = path;
                    Response.Cookies.Add(cookie2);
                    Response.Write("账户错误，请重新登录来修复账户");
                    return;
                }
                DataRow dr = dt1.Rows[0];
                if (dr["isenable"].ToString() == "0")
                {
                    dt1 = null;
                    Response.Write("账户被禁用");
                    return;
                }

                Session["SessionMyUsername"] = null;
                Session["SessionMyID"] = null;
                Session["MyRole"] = null;
                string displayname = dr["displayname"].ToString();
                string dept = dr["Department"].ToString();
                string roles = R.GetUserRolesString(dr["uid"].ToString());

                HttpContext.Current.Response.Cookies["userinfo"]["userid"] = dr["uid"].ToString();
                HttpContext.Current.Response.Cookies["userinfo"]["username"] = HttpContext.Current.Server.UrlEncode(dr["username"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["avtor"] = HttpContext.Current.Server.UrlEncode(dr["avtor"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["displayname"] = HttpContext.Current.Server.UrlEncode(dr["displayname"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["deptname"] = HttpContext.Current.Server.UrlEncode(dr["Department"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["roles"] = HttpContext.Current.Server.UrlEncode(roles);
                HttpContext.Current.Response.Cookies["userinfo"]["password"] = "";
                HttpContext.Current.Response.Cookies["userinfo"].Expires = System.DateTime.Now.AddDays(30);
                HttpContext.Current.Response.Cookies["userinfo"].Path = path;
                // The ticket lasts 7 days inside a 30-day cookie, as in AutoLogin2. The ddusername
                // cookie is not renewed on this path, so it expires 30 days after the last full
                // login.
                FormsAuthenticationTicket authTicket = new FormsAuthenticationTicket(1, dr["uid"].ToString(), DateTime.Now, DateTime.Now.AddDays(7), true, roles);
                string authCookieStr = FormsAuthentication.Encrypt(authTicket);
                HttpCookie authCookie = new HttpCookie(FormsAuthentication.FormsCookieName, authCookieStr);
                authCookie.Path = path;
                authCookie.Expires = System.DateTime.Now.AddDays(30);
                HttpContext.Current.Response.Cookies.Add(authCookie);

                Response.Redirect("../default.aspx");
            }
            else
            {

                // Response.Redirect ends the response, so exactly one of these redirects runs.
                string authcode = Request.QueryString["authcode"];
                if (string.IsNullOrEmpty(authcode))
                {
                    Response.Redirect("GetCode_dd.aspx");
                }
                else
                {
                    Response.Redirect("AutoLogin2.aspx?code=" + authcode);
                }
            }
        }

        private static string ReadDdUsername(string value)
        {
            try
            {
                // Reverses the ddusername cookie format from AutoLogin2: Base64 decode, then
                // MachineKey.Unprotect with the same purpose. Bad Base64 or a value that fails to
                // unprotect throws, and the caller gets null, as it does when Unprotect returns
                // null.
                byte[] data = MachineKey.Unprotect(Convert.FromBase64String(value ?? ""), "ddusername");
                return data == null ? null : Encoding.UTF8.GetString(data);
            }
            catch
            {
                return null;
            }
        }
    }
}
