/*
 * Sends a password reset link to the email address of a users_users account. The button handler
 * strips spaces and percent signs from the entered email and calls SendCode. SendCode finds the
 * account, stores a code from Helper.GetRand(6) in users_getpwd, and mails a chagepwd.aspx link
 * carrying the uid and that code. The handler only reports whether SendCode returned true.
 */
using System;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using  DNHelper;

namespace Book
{
    public partial class getpassword : System.Web.UI.Page
    {
        /// <summary>
        /// Page Load
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        protected void Page_Load(object sender, EventArgs e)
        {
          
            }

                protected void btn_getpassword_Click(object sender, EventArgs e)
        {
            string email = myemail.Text;
            email = email.Replace(" ", "").Replace("%","");
            if (SendCode(email))
            {
                Helper.Result(this, "系统已经把账户发送到您的邮件里，由于网络延时，可能需要几分钟");
            }
            else
            {
                Helper.Result(this, "该邮件对应的账户不存在或者系统发生错误");
            }
        }



        public static bool SendCode(string email)
        {
            // Only the presence of '@' is checked; a null email would throw here.
            if (email.Contains("@") == false) return false;
            String sql = "select uid,username,displayname from users_users where email=@email ";
            SqlParameter[] para = { new SqlParameter("@email", email) };
            SqlDataReader ddr = DBHelper.Instance.ExeDataReader(sql, para);
            string port = HttpContext.Current.Request.IsSecureConnection ? "https://" : "http://";
            HttpContext hc = HttpContext.Current;
            // Read moves to the first row, so when several accounts share the email, only the
            // first one is used.
            ddr.Read();
            if (ddr.HasRows)
            {
                string uid = ddr["uid"].ToString();
                string displayname = ddr["displayname"].ToString();
                string username = ddr["username"].ToString();
                // The reader is closed on both branches before any further database work.
                ddr.Close();
                string  displayid = Helper.GetRand(6);  //当登陆时候，以这组数查找，相等密码，从而保证只能使用一次

                string appPath = AppHelper.GetAppPath();
                string link = "";
                if (appPath == "/")
                {
                    if (hc.Request.Url.Port == 80)
                    {
                        link = port + hc.Request.Url.Host + "/chagepwd.aspx?uid=" + uid + "&code=" + displayid;
                    }
                    else
                    {
                        link = port + hc.Request.Url.Host + ":" + hc.Request.Url.Port + "/chagepwd.aspx?uid=" + uid + "&code=" + displayid;
                    }

                }
                else
                {
                    if (!appPath.EndsWith("/"))
                    {
                        appPath = appPath + "/";
                    }
                    if (hc.Request.Url.Port == 80)
                    {
                        link = port + hc.Request.Url.Host + appPath + "chagepwd.aspx?uid=" + uid + "&code=" + displayid;
                    }
                    else
                    {
                        link = port + hc.Request.Url.Host + ":" + hc.Request.Url.Port + appPath + "chagepwd.aspx?uid=" + uid + "&code=" + displayid;

                    }
                }
                
                string contents = "Dear " + displayname + ":<br> 您已经要求取回密码，24小时内有效，您的用户名是" + username + ", 请单击 "
                    + " <a target=_blank href=" + link + " >" + link + "</a>" + " 更改密码，如果此邮件不是您所申请，可以忽略";

                // Rows whose createdate lies more than one day boundary before today are purged.
                // The new uid and code are then inserted as unquoted values. The insert happens
                // before sending, so a failed send still leaves the code stored.
                DBHelper.Instance.ExeNonquery(" delete from users_getpwd where  datediff(d,getdate(),createdate)<-1 ;  insert into users_getpwd(uid,display) values("+uid+","+displayid+" )");
                try
                {
                    // Any exception from sending is reported as false.
                    Helper.Sendmail(email, "取回密码", contents);
                    return true;
                }
                catch
                {
                    return false;
                }
            }
            else
            {
                ddr.Close();
                return false;
            }
        }



    }
}
