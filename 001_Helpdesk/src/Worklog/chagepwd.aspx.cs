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


            //如果为空则可能有机器进行模拟修改密码
            if (Session["c"] != null)
            {
                int c = int.Parse(Session["c"].ToString());
                if (c > 5)//尝试超过5次则停止修改
                {
                    Helper.Result(this, "你多次修改失败，系统暂停修改密码");
                    return;                
                }
                c++;
                Session["c"] = c;                                
            }
            else
            {
                Session["c"] = 0;
            }


            if (UsersHelper.GetPwd(int.Parse(uid), code, password))
            {
                //删除验证码
                string sql = "delete from users_getpwd where display=" + (int.Parse(Request.QueryString["code"])).ToString() + " and uid=" + (int.Parse(Request.QueryString["uid"])).ToString();

                DBHelper.Instance.ExeNonquery(sql);


                Helper.Result(this, "修改成功", "login.aspx");
            }
            else
            {
                Helper.Result(this, "修改失败，验证码已经过期");
            }
        }
    }
}
