/*
 * Manages users, roles and sign-in against the users_* tables through DBHelper.Instance. Login,
 * LoginAd and Register all end in SetLogin. SetLogin writes the userinfo cookie and an encrypted
 * forms ticket that carries the uid as its name and the role string as UserData, then increments
 * the login counter; UserHelper later reads both cookies. Passwords pass through HashPassword both
 * when stored and when checked. Role renames and deletions update users_usersinroles by name,
 * because memberships store role names rather than ids.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 用户, 角色与登录 (users_users, users_roles, users_usersinroles, users_dept, users_getpwd)
    /// 密码以 MD5 (十六进制大写) 保存
    /// </summary>
    public class UsersHelper
    {
        public static string HashPassword(string password)
        {
            // Null is hashed as the empty string, so a null password still yields a fixed digest.
            return FormsAuthentication.HashPasswordForStoringInConfigFile(password ?? "", "MD5");
        }

        #region 登录

        /// <summary>
        /// 用户名密码登录, 成功返回 uid 并写入身份票据, 失败返回 0, 账户被禁用返回 -1
        /// </summary>
        public static int Login(string username, string password)
        {
            string sql = "select * from users_users where username=@username and password=@password";
            // The password is compared as a digest inside SQL; the plain text never reaches the
            // query.
            SqlParameter[] para = { new SqlParameter("@username", username ?? ""), new SqlParameter("@password", HashPassword(password)) };
            DataTable dt = DBHelper.Instance.ExeDataSet(sql, para).Tables[0];
            if (dt.Rows.Count == 0)
            {
                return 0;
            }
            DataRow dr = dt.Rows[0];
            // A disabled account returns -1 without any cookie being issued.
            if (dr["isenable"].ToString() == "0")
            {
                return -1;
            }
            SetLogin(dr);
            return int.Parse(dr["uid"].ToString());
        }

        /// <summary>
        /// 域账户已通过验证: 按登录名 (去掉域名) 找到本地账户, 没有则建立, 写入身份票据
        /// </summary>
        public static int LoginAd(string username)
        {
            username = username ?? "";
            // Strips a domain prefix: "DOMAIN\name" becomes "name".
            if (username.Contains("\\")) username = username.Substring(username.LastIndexOf('\\') + 1);
            if (username == "") return 0;
            string sql = "select * from users_users where username=@username";
            DataTable dt = DBHelper.Instance.ExeDataSet(sql, new SqlParameter("@username", username)).Tables[0];
            if (dt.Rows.Count == 0)
            {
                // The first domain sign-in creates a local row whose display name is the login
                // name and whose password is a random GUID that is not returned.
                AddUser(username, Guid.NewGuid().ToString(), username, "", "", "", "", "", "", "", "", "", "");
                // Reads the row again so that the new uid and its defaults are available.
                dt = DBHelper.Instance.ExeDataSet(sql, new SqlParameter("@username", username)).Tables[0];
            }
            DataRow dr = dt.Rows[0];
            if (dr["isenable"].ToString() == "0")
            {
                return -1;
            }
            SetLogin(dr);
            return int.Parse(dr["uid"].ToString());
        }

        private static void SetLogin(DataRow dr)
        {
            HttpContext hc = HttpContext.Current;
            string uid = dr["uid"].ToString();
            string roles = R.GetUserRolesString(uid);
            string path = FormsAuthentication.FormsCookiePath;

            // userinfo holds display data for UserHelper. Values are URL-encoded because cookie
            // values cannot hold arbitrary characters.
            HttpCookie info = new HttpCookie("userinfo");
            info["userid"] = uid;
            info["username"] = hc.Server.UrlEncode(dr["username"].ToString());
            info["avtor"] = hc.Server.UrlEncode(dr["avtor"].ToString());
            info["displayname"] = hc.Server.UrlEncode(dr["displayname"].ToString());
            info["deptname"] = hc.Server.UrlEncode(dr["department"].ToString());
            info["roles"] = hc.Server.UrlEncode(roles);
            info["password"] = "";
            // Both cookies use the forms cookie path, so they are sent on the same requests and
            // are replaced together.
            info.Path = path;
            hc.Response.Cookies.Set(info);

            // The ticket is version 1, named by the uid, valid for 7 days, not persistent, and
            // carries the roles as UserData. UserHelper.Role reads the roles from here, so role
            // changes take effect only at the next sign-in.
            FormsAuthenticationTicket ticket = new FormsAuthenticationTicket(1, uid, DateTime.Now, DateTime.Now.AddDays(7), false, roles);
            HttpCookie auth = new HttpCookie(FormsAuthentication.FormsCookieName, FormsAuthentication.Encrypt(ticket));
            auth.Path = path;
            auth.HttpOnly = true;
            hc.Response.Cookies.Set(auth);

            // A NULL logintimes is treated as 0 before one is added.
            DBHelper.Instance.ExeNonquery("update users_users set lastlogin=getdate(), logintimes=isnull(logintimes,0)+1 where uid=@uid", new SqlParameter("@uid", int.Parse(uid)));
        }

        public static void Logout()
        {
            HttpContext hc = HttpContext.Current;
            // SignOut removes the auth cookie. userinfo is expired separately by sending it with a
            // past date on the same path.
            FormsAuthentication.SignOut();
            HttpCookie info = new HttpCookie("userinfo");
            info.Path = FormsAuthentication.FormsCookiePath;
            info.Expires = DateTime.Now.AddDays(-1);
            hc.Response.Cookies.Set(info);
        }

        /// <summary>
        /// 找回密码: 验证码一天内有效, 有效则改为新密码
        /// </summary>
        public static bool GetPwd(int uid, string code, string password)
        {
            int display;
            // The code must parse as an integer and a new password must be given; otherwise false
            // is returned before any query runs.
            if (!int.TryParse(code, out display) || string.IsNullOrEmpty(password)) return false;
            // A code is accepted if any matching row for this uid was created within the last 24
            // hours.
            string sql = "select count(*) from users_getpwd where uid=@uid and display=@display and createdate>@since";
            object o = DBHelper.Instance.ExeScalar(sql, new SqlParameter("@uid", uid), new SqlParameter("@display", display), new SqlParameter("@since", DateTime.Now.AddDays(-1)));
            if (Convert.ToInt32(o) == 0) return false;
            // Only the stored hash changes; no cookies are written.
            DBHelper.Instance.ExeNonquery("update users_users set password=@password where uid=@uid",
                new SqlParameter("@password", HashPassword(password)), new SqlParameter("@uid", uid));
            return true;
        }

        #endregion

        #region 用户

        private static bool Exists(string username)
        {
            // Counts exact username matches; null is checked as "".
            object o = DBHelper.Instance.ExeScalar("select count(*) from users_users where username=@username", new SqlParameter("@username", username ?? ""));
            return Convert.ToInt32(o) > 0;
        }

        /// <summary>
        /// 新增用户, 返回 uid; 用户名已存在或为空返回 0
        /// </summary>
        public static int AddUser(string username, string password, string displayname, string office, string fax, string tel, string email,
            string department, string avtor, string avtorbig, string title, string staffcode, string intro)
        {
            return Insert(username, password, displayname, office, fax, tel, email, department, avtor, avtorbig, title, staffcode, intro, "", "");
        }

        /// <summary>
        /// 注册并登录, 返回 uid; 用户名已存在返回 0
        /// </summary>
        public static int Register(string username, string password, string displayname, string office, string fax, string tel, string email,
            string department, string avtor, string avtorbig, string title, string staffcode, string intro)
        {
            return Register(username, password, displayname, office, fax, tel, email, department, avtor, avtorbig, title, staffcode, intro, "", "");
        }

        public static int Register(string username, string password, string displayname, string office, string fax, string tel, string email,
            string department, string avtor, string avtorbig, string title, string staffcode, string intro, string mobile, string sex)
        {
            // Signs in only when the insert succeeded. The row is read back so SetLogin gets the
            // stored values.
            int uid = Insert(username, password, displayname, office, fax, tel, email, department, avtor, avtorbig, title, staffcode, intro, mobile, sex);
            if (uid > 0)
            {
                SetLogin(GetUserInfoById(uid).Rows[0]);
            }
            return uid;
        }

        private static int Insert(string username, string password, string displayname, string office, string fax, string tel, string email,
            string department, string avtor, string avtorbig, string title, string staffcode, string intro, string mobile, string sex)
        {
            username = (username ?? "").Trim();
            // The username is trimmed. A blank or already-taken name returns 0 and nothing is
            // inserted.
            if (username == "" || Exists(username)) return 0;
            // A new account starts enabled (isenable 1) with logintimes 0; select @@identity
            // returns its uid.
            string sql = @"insert into users_users(username,password,displayname,office,fax,tel,email,department,avtor,title,staffcode,intro,mobile,sex,isenable,createdate,logintimes)
values(@username,@password,@displayname,@office,@fax,@tel,@email,@department,@avtor,@title,@staffcode,@intro,@mobile,@sex,1,getdate(),0);
select @@identity";
            SqlParameter[] para =
            {
                new SqlParameter("@username", username),
                new SqlParameter("@password", HashPassword(password)),
                new SqlParameter("@displayname", displayname ?? ""),
                new SqlParameter("@office", office ?? ""),
                new SqlParameter("@fax", fax ?? ""),
                new SqlParameter("@tel", tel ?? ""),
                new SqlParameter("@email", email ?? ""),
                new SqlParameter("@department", department ?? ""),
                new SqlParameter("@avtor", avtor ?? ""),
                new SqlParameter("@title", title ?? ""),
                new SqlParameter("@staffcode", staffcode ?? ""),
                new SqlParameter("@intro", intro ?? ""),
                new SqlParameter("@mobile", mobile ?? ""),
                new SqlParameter("@sex", sex ?? "")
            };
            return Convert.ToInt32(DBHelper.Instance.ExeScalar(sql, para));
        }

        public static void UpdateUser(int uid, string username, string password, string email, string department, string displayname, string tel,
            string fax, string office, string title, string staffcode, string avtor, string sex, string intro)
        {
            // Passes null for mobile so the mobile column is left unchanged.
            UpdateUser(uid, username, password, email, department, displayname, tel, fax, office, title, staffcode, avtor, sex, intro, null, null);
        }

        /// <summary>
        /// 更新用户资料; 密码为空时不改密码, mobile 为 null 时不改手机
        /// </summary>
        public static void UpdateUser(int uid, string username, string password, string email, string department, string displayname, string tel,
            string fax, string office, string title, string staffcode, string avtor, string sex, string intro, string mobile, string avtorbig)
        {
            string sql = "update users_users set username=@username,email=@email,department=@department,displayname=@displayname,tel=@tel,fax=@fax,office=@office,title=@title,staffcode=@staffcode,avtor=@avtor,sex=@sex,intro=@intro";
            // A null or empty password leaves the stored hash alone; otherwise the new password is
            // hashed in.
            if (!string.IsNullOrEmpty(password)) sql += ",password=@password";
            // A null mobile skips the column, while an empty string clears it.
            if (mobile != null) sql += ",mobile=@mobile";
            sql += " where uid=@uid";
            // Every parameter is always supplied, including @password and @mobile when the SQL
            // does not use them. HashPassword accepts null, so building @password cannot fail.
            SqlParameter[] para =
            {
                new SqlParameter("@username", username ?? ""),
                new SqlParameter("@email", email ?? ""),
                new SqlParameter("@department", department ?? ""),
                new SqlParameter("@displayname", displayname ?? ""),
                new SqlParameter("@tel", tel ?? ""),
                new SqlParameter("@fax", fax ?? ""),
                new SqlParameter("@office", office ?? ""),
                new SqlParameter("@title", title ?? ""),
                new SqlParameter("@staffcode", staffcode ?? ""),
                new SqlParameter("@avtor", avtor ?? ""),
                new SqlParameter("@sex", sex ?? ""),
                new SqlParameter("@intro", intro ?? ""),
                new SqlParameter("@password", HashPassword(password)),
                new SqlParameter("@mobile", mobile ?? ""),
                new SqlParameter("@uid", uid)
            };
            DBHelper.Instance.ExeNonquery(sql, para);
        }

        public static void DeleteUser(int uid)
        {
            // Memberships are removed before the user row, in one batch.
            DBHelper.Instance.ExeNonquery("delete from users_usersinroles where uid=@uid; delete from users_users where uid=@uid", new SqlParameter("@uid", uid));
        }

        public static DataTable GetUserInfoById(int uid)
        {
            // Returns the matching row, or an empty table when the uid is unknown.
            return DBHelper.Instance.ExeDataSet("select * from users_users where uid=@uid", new SqlParameter("@uid", uid)).Tables[0];
        }

        /// <summary>
        /// 按登录名, 显示名, 部门或邮件查找用户; 关键字为空时返回全部
        /// </summary>
        public static DataSet GetAllUsers(string key)
        {
            string sql = "select * from users_users";
            if (!string.IsNullOrEmpty(key))
            {
                // The same @key feeds all four LIKE tests. Wrapping it in % matches anywhere, so
                // "ann" finds "joanna".
                sql += " where username like @key or displayname like @key or department like @key or email like @key";
            }
            sql += " order by uid";
            // @key is passed even when no WHERE clause was added.
            return DBHelper.Instance.ExeDataSet(sql, new SqlParameter("@key", "%" + (key ?? "") + "%"));
        }

        public static DataTable GetDept()
        {
            return DBHelper.Instance.ExeDataSet("select * from users_dept order by orderid asc").Tables[0];
        }

        #endregion

        #region 角色

        public static DataTable GetAllRoles()
        {
            // rolename is returned twice, the second time as role, so callers can bind to either
            // name.
            return DBHelper.Instance.ExeDataSet("select roleid, rolename, rolename as role, issystem from users_roles order by roleid").Tables[0];
        }

        public static void CreateRoles(string rolename)
        {
            DBHelper.Instance.ExeNonquery("insert into users_roles(rolename) values(@rolename)", new SqlParameter("@rolename", rolename ?? ""));
        }

        /// <summary>
        /// 改名时用户的角色随之改名
        /// </summary>
        public static void UpdateRoles(int roleid, string rolename)
        {
            // Memberships are renamed first, while users_roles still holds the old name that the
            // subquery looks up. Swapping the two statements would leave the memberships under the
            // old name.
            DBHelper.Instance.ExeNonquery(
                "update users_usersinroles set rolename=@rolename where rolename=(select rolename from users_roles where roleid=@roleid); update users_roles set rolename=@rolename where roleid=@roleid",
                new SqlParameter("@rolename", rolename ?? ""), new SqlParameter("@roleid", roleid));
        }

        public static void DeleteRoles(int roleid)
        {
            // The same order applies here: memberships are deleted while the role row still exists
            // to resolve its name.
            DBHelper.Instance.ExeNonquery(
                "delete from users_usersinroles where rolename=(select rolename from users_roles where roleid=@roleid); delete from users_roles where roleid=@roleid",
                new SqlParameter("@roleid", roleid));
        }

        public static string GetUserRolesString(int uid)
        {
            // The same call SetLogin makes, given the uid as text.
            return R.GetUserRolesString(uid.ToString());
        }

        public static void UpdateUserRoles(int uid, string[] roles)
        {
            // Replaces the user's whole role set: all memberships are removed, then each non-empty
            // name is inserted. The statements run one by one, so a failure partway leaves a
            // partial set.
            DBHelper.Instance.ExeNonquery("delete from users_usersinroles where uid=@uid", new SqlParameter("@uid", uid));
            foreach (string role in roles)
            {
                if (!string.IsNullOrEmpty(role))
                {
                    DBHelper.Instance.ExeNonquery("insert into users_usersinroles(uid,rolename) values(@uid,@rolename)",
                        new SqlParameter("@uid", uid), new SqlParameter("@rolename", role));
                }
            }
        }

        #endregion
    }
}
