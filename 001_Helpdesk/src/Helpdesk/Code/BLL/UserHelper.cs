/*
 * Exposes the signed-in user of the current request. The uid comes from the forms identity name,
 * the roles from the ticket's UserData, and the names from the userinfo cookie. Cookie and Role
 * check GetUserId first, so every value reads as 0 or "" when no authenticated user is present.
 */
using System;
using System.Web;
using System.Web.Security;

namespace BRARITOR.HelpDesk
{
    /// <summary>
    /// 当前用户: 身份票据 (Name = uid, UserData = 角色, 以 ; 分隔) 与 userinfo cookie
    /// </summary>
    public class UserHelper
    {
        public static int GetUserId
        {
            get
            {
                HttpContext hc = HttpContext.Current;
                // No request context or an anonymous user gives 0, and so does an identity name
                // that is not numeric.
                if (hc == null || hc.User == null || !hc.User.Identity.IsAuthenticated) return 0;
                int uid;
                return int.TryParse(hc.User.Identity.Name, out uid) ? uid : 0;
            }
        }

        private static string Cookie(string key)
        {
            HttpContext hc = HttpContext.Current;
            if (GetUserId <= 0) return "";
            HttpCookie c = hc.Request.Cookies["userinfo"];
            if (c == null || c[key] == null) return "";
            // Values are URL-decoded, matching the encoding applied when SetLogin writes the
            // cookie.
            return HttpUtility.UrlDecode(c[key]);
        }

        /// <summary>
        /// 显示名, 没有时为登录名
        /// </summary>
        public static string GetUserName
        {
            get
            {
                string s = Cookie("displayname");
                return s != "" ? s : Cookie("username");
            }
        }

        public static string GetLoginName
        {
            get { return Cookie("username"); }
        }

        public static string GetDeptname
        {
            get { return Cookie("deptname"); }
        }

        public static string Role
        {
            get
            {
                HttpContext hc = HttpContext.Current;
                if (GetUserId <= 0) return "";
                FormsIdentity fi = hc.User.Identity as FormsIdentity;
                // An identity that is not a FormsIdentity yields no roles.
                return fi == null ? "" : fi.Ticket.UserData ?? "";
            }
        }

        public static bool IsInAnyRoles(string roles)
        {
            // Passes the roles argument and the current Role string to R.IsInAnyRoles.
            return R.IsInAnyRoles(roles, Role);
        }
    }
}
