/*
 * Signs a user in through the Qywx service and issues the site's forms-authentication cookie. With
 * a saved qywxusername cookie, it decrypts the username, loads the users_users row and signs in
 * directly; it clears the cookie when no row exists and refuses disabled accounts. Without that
 * cookie, the page needs a code query value and sends the browser to GetCode_qywx.aspx to obtain
 * one. The code is exchanged for a user id, which is stored in the cookie for 30 days. The user's
 * Qywx profile is then inserted into or updated in users_users, and the same sign-in steps run.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;
using System.Data;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace helpdesk.wx
{
    public class AutoLogin_Qywx : System.Web.UI.Page
    {
        protected System.Web.UI.HtmlControls.HtmlForm form1;

        protected void Page_Load(object sender, EventArgs e)
        { //兼容subdir 
            // A non-empty apppath setting replaces the request's application path, and this value
            // becomes the path of every cookie set below.
            string apppath = HttpContext.Current.Request.ApplicationPath;
            if (Helper.GetWebconfig("apppath") != "")
            {
                apppath = Helper.GetWebconfig("apppath");
            }

            string username = "";
            bool isSave;
            string sql;
            DataTable dt;
            DataRow dr;
            string displayname;
            string deptname;
            string rolestr;
            FormsAuthenticationTicket ticket;
            string encryptedTicket;
            HttpCookie authCookie;
            // The saved-cookie branch is tried first; only a missing or empty cookie leads to the
            // code exchange.
            if (Request.Cookies["qywxusername"] != null && !string.IsNullOrEmpty(Request.Cookies["qywxusername"].Value))
            {
                username = Helper.SimpleDecryptStr(Server.UrlDecode(Request.Cookies["qywxusername"].Value));
                #region auto login
                isSave = true;
                // Single quotes in the username are doubled before it is placed in the quoted
                // literal.
                sql = " select * from users_users where username='" + (username ?? "").Replace("'", "''") + "'";
                dt = DBHelper.Instance.ExeDataSet(sql).Tables[0];
                if (!(dt.Rows.Count > 0))
                {
                    // The cookie is sent again with an expiry seven days in the past so the
                    // browser drops it, and the next visit goes through the code path instead.
                    HttpCookie hc = new HttpCookie("qywxusername");
                    hc.Value = Server.UrlEncode(Helper.SimpleEncryptStr(username));
                    hc.Expires = DateTime.Now.AddDays(-7.0);
                    hc.Path = apppath;
                    Response.Cookies.Add(hc);

                    Response.Write("账户错误，请重新登录来修复账户");
                    return;
                }
                dr = dt.Rows[0];
                // The text "0" in isenable marks a disabled account; any other value lets sign-in
                // continue.
                if (dr["isenable"].ToString() == "0")
                {
                    dt = null;
                    Response.Write("账户被禁用");
                    return;
                }

                Session["SessionMyUsername"] = null;    // 处理记住密码后，继续认证
                Session["SessionMyID"] = null;  // 处理记住密码后，继续认证
                Session["MyRole"] = null;

                displayname = dr["displayname"].ToString();
                deptname = dr["department"].ToString();
                // The role string goes into both the userinfo cookie and the forms ticket's user
                // data.
                rolestr = R.GetUserRolesString(dr["uid"].ToString());

                // All values except the uid are URL-encoded, and password is written empty.
                HttpContext.Current.Response.Cookies["userinfo"]["userid"] = dr["uid"].ToString();
                HttpContext.Current.Response.Cookies["userinfo"]["username"] = HttpContext.Current.Server.UrlEncode(dr["username"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["avtor"] = HttpContext.Current.Server.UrlEncode(dr["avtor"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["displayname"] = HttpContext.Current.Server.UrlEncode(dr["displayname"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["deptname"] = HttpContext.Current.Server.UrlEncode(dr["Department"].ToString());
                HttpContext.Current.Response.Cookies["userinfo"]["roles"] = HttpContext.Current.Server.UrlEncode(rolestr);

                HttpContext.Current.Response.Cookies["userinfo"]["password"] = "";
                ///使用COKE进行记录
                HttpContext.Current.Response.Cookies["userinfo"].Expires = DateTime.Now.AddDays(30);
                HttpContext.Current.Response.Cookies["userinfo"].Path = apppath;

                // The ticket expires after 7 days, while the cookie that carries it is kept for
                // 30.
                ticket = new FormsAuthenticationTicket(1, dr["uid"].ToString(), DateTime.Now, DateTime.Now.AddDays(7), true, rolestr);
                encryptedTicket = FormsAuthentication.Encrypt(ticket);
                authCookie = new HttpCookie(FormsAuthentication.FormsCookieName, encryptedTicket);
                authCookie.Path = apppath;
                authCookie.Expires = System.DateTime.Now.AddDays(30);
                // Response.Redirect ends the response, so the profile sync below runs only on the
                // code path.
                HttpContext.Current.Response.Cookies.Add(authCookie);

                //**登录成功 */
                Response.Redirect("../default.aspx");
                #endregion
            }
            else
            {
                string code = Request.QueryString["code"];
                // Without a code, the browser goes to GetCode_qywx.aspx with the ispc value passed
                // through, and that page comes back here with one.
                if (string.IsNullOrEmpty(code))
                {
                    Response.Redirect("GetCode_qywx.aspx?ispc=" + Request.QueryString["ispc"]);
                    return;
                }
                // The one-time code is exchanged for the user's Qywx id, which is used as the
                // local username.
                qywxBasicInfo userinfo = QywxParam.GeUserInfo(code);
                username = userinfo.UserId;
                HttpCookie hc = new HttpCookie("qywxusername");
                // The username is encrypted and then URL-encoded, the reverse of the decoding
                // order in the cookie branch above.
                string encryptusername = Server.UrlEncode(Helper.SimpleEncryptStr(username));
                hc.Value = encryptusername;
                hc.Expires = DateTime.Now.AddDays(30);
                hc.Path = apppath;
                Response.Cookies.Add(hc);
            }


            // Only the code path reaches this point, so the profile is fetched just once per fresh
            // sign-in.
            QywxUserdetail user = QywxParam.GetSingleQywxUser(username);

            deptname = "";
            try
            {
                // Only the first department id is looked up; any exception here leaves deptname
                // empty.
                deptname = DBHelper.Instance.ExeScalar("select deptname from qywx_dept where  deptid=" + user.department[0])?.ToString() ?? "";

            }
            catch 
            {
            }

            // Null profile fields become empty strings, so the upsert never stores NULL in them.
            SqlParameter[] para = { new SqlParameter("@username",username),
                                                 new SqlParameter("@tel", user.telephone??""),
                                                 new SqlParameter("@title", user.position??""),
                                                 new SqlParameter("@displayname", user.name??""),
                                                 new SqlParameter("@email", user.email??""),
                                                 new SqlParameter("@dept", deptname??"")
                                                 };
            // avtor='images/avtor.jpg' 大数据量解决方式 不好
            sql = " if(not exists (select  * from users_users where username=@username) ) \r\n  begin insert into users_users (username,displayname,Department,tel,email,avtor) \r\n   values (@username,@displayname,@dept,@tel ,@email,'images/avtor.jpg') \r\nend \r\nelse\r\nbegin\r\n  update users_users set displayname=@displayname, Department=@dept, tel=@tel, email=@email where username=@username \r\nend ";
            // New users get the default avatar path; existing users keep their avatar while their
            // name, department, tel and email are overwritten.
            DBHelper.Instance.ExeNonquery(sql, para);

            #region auto login
            isSave = true;

            sql = " select * from users_users where username='" + (username ?? "").Replace("'", "''") + "'";
            dt = DBHelper.Instance.ExeDataSet(sql).Tables[0];
            // The upsert above guarantees a row for this username.
            dr = dt.Rows[0];
            if (dr["isenable"].ToString() == "0")
            {
                dt = null;
                Response.Write("账户被禁用");
                return;
            }

            Session["SessionMyUsername"] = null;    // 处理记住密码后，继续认证
            Session["SessionMyID"] = null;  // 处理记住密码后，继续认证
            Session["MyRole"] = null;

            displayname = dr["displayname"].ToString();
            deptname = dr["department"].ToString();
            rolestr = R.GetUserRolesString(dr["uid"].ToString());

            HttpContext.Current.Response.Cookies["userinfo"]["userid"] = dr["uid"].ToString();
            HttpContext.Current.Response.Cookies["userinfo"]["username"] = HttpContext.Current.Server.UrlEncode(dr["username"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["avtor"] = HttpContext.Current.Server.UrlEncode(dr["avtor"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["displayname"] = HttpContext.Current.Server.UrlEncode(dr["displayname"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["deptname"] = HttpContext.Current.Server.UrlEncode(dr["Department"].ToString());
            HttpContext.Current.Response.Cookies["userinfo"]["roles"] = HttpContext.Current.Server.UrlEncode(rolestr);

            HttpContext.Current.Response.Cookies["userinfo"]["password"] = "";
            ///使用COKE进行记录
            HttpContext.Current.Response.Cookies["userinfo"].Expires = DateTime.Now.AddDays(7);
            HttpContext.Current.Response.Cookies["userinfo"].Path = apppath;

            ticket = new FormsAuthenticationTicket(1, dr["uid"].ToString(), DateTime.Now, DateTime.Now.AddDays(7), true, rolestr);
            encryptedTicket = FormsAuthentication.Encrypt(ticket);
            authCookie = new HttpCookie(FormsAuthentication.FormsCookieName, encryptedTicket);
            authCookie.Path = apppath;
            authCookie.Expires = System.DateTime.Now.AddDays(30);
            HttpContext.Current.Response.Cookies.Add(authCookie);

            //**登录成功 */
            Response.Redirect("../default.aspx");
            #endregion
        }
    }
}
