/*
 * Sets a new password for the user uid, gated by the code value from the query string and by a
 * per-uid attempt counter kept in the application cache. On success the code row is deleted from
 * users_getpwd, the counter is cleared and the user is sent to login.aspx. Otherwise a failure
 * message is shown.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Worklog
{
    public partial class chagepwd : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }

        protected void btn_submit_Click(object sender, EventArgs e)
        {

            string uid = Request.QueryString["uid"];
            string code = Request.QueryString["code"];
            string password = pwd.Text;


            //按用户计数（不依赖会话），一天内尝试超过5次则暂停修改
            string key = "c_" + uid;
            // The lock makes reading, incrementing and storing the counter a single step across
            // concurrent requests; both ways out of this block unlock.
            Application.Lock();
            object tries = Cache[key];
            if (tries != null)
            {
                int c = int.Parse(tries.ToString());
                // The first attempt stores 0, and each later one checks and then stores one more.
                // Attempts one through seven pass (stored values 0 to 6), and the eighth within a
                // day is refused. Each insert also restarts the one-day expiry.
                if (c > 5)//尝试超过5次则停止修改
                {
                    Application.UnLock();
                    Helper.Result(this, "你多次修改失败，系统暂停修改密码");
                    return;                
                }
                c++;
                Cache.Insert(key, c, null, DateTime.Now.AddDays(1), System.Web.Caching.Cache.NoSlidingExpiration);
            }
            else
            {
                Cache.Insert(key, 0, null, DateTime.Now.AddDays(1), System.Web.Caching.Cache.NoSlidingExpiration);
            }
            Application.UnLock();


            // uid must parse as an int; a missing or non-numeric uid throws here.
            if (UsersHelper.GetPwd(int.Parse(uid), code, password))
            {
                //删除验证码
                string sql = "delete from users_getpwd where display=" + (int.Parse(Request.QueryString["code"])).ToString() + " and uid=" + (int.Parse(Request.QueryString["uid"])).ToString();

                DBHelper.Instance.ExeNonquery(sql);
                Cache.Remove(key);


                Helper.Result(this, "修改成功", "login.aspx");
            }
            else
            {
                Helper.Result(this, "修改失败，验证码已经过期");
            }
        }
    }
}
