/*
 * Signs users in either against the directory or against the local user table, depending on
 * Helper.IsUseAd. In directory mode, the first load also shows an area list read from
 * app_data/ad.xml. A successful sign-in redirects to the URL that
 * FormsAuthentication.GetRedirectUrl returns for the uid.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using  DNHelper;

namespace Helpdesk
{
    public partial class Login : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            if (!Page.IsPostBack)
            {
               
                if (Helper.IsUseAd)   //允许AD身份验证
                {
                    ph_ad.Visible = true;
                    string[] a = System.IO.File.ReadAllLines(HttpContext.Current.Server.MapPath("~/app_data/ad.xml"));
                    string department = "";
                    // Each non-empty line must contain a ';'. The trimmed second field, when
                    // non-empty, becomes an area entry, so "x; Sales ;y" adds "Sales".
                    for (int i = 0; i < a.Length; i++)
                    {
                        string aa = a[i];


                        if (aa != "")
                        {
                            string[] bb = aa.Split(';');
                            if (bb[1].Trim().ToLower() != "")
                            {
                                department = bb[1].Trim();
                                ddl_area.Items.Add(department);
                            }
                        }
                    }
                }
       



            }




        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            // Any existing session is abandoned before the credentials are checked.
            Session.Abandon();

            if (Helper.IsUseAd)
            {
                bool blnpass = ADHelper.Login(txt_username.Text, txt_pwd.Text);
                if (!blnpass)
                {
                    Helper.Result(this, "登录失败");
                    return;
                }
                else
                {

                    int uid = UsersHelper.LoginAd(txt_username.Text);
                    // GetRedirectUrl only returns the requested return URL or the configured
                    // default; it does not issue a cookie itself.
                    Response.Redirect(FormsAuthentication.GetRedirectUrl(uid.ToString(), true));
                }
            }
            else
            {
                LoginForm();
            }
        }


        public void LoginForm()
        {
            int userId = UsersHelper.Login(txt_username.Text, txt_pwd.Text);
            // A uid above zero means success; zero or less is treated as a failed login.
            if (userId > 0)
            {
                Response.Redirect(FormsAuthentication.GetRedirectUrl(userId.ToString(), true));
            }
            else
            {
                Helper.Result(this, "用户名或者密码错误");
            }
        }

    }
}
