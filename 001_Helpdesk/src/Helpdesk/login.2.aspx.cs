/*
 * Handles the sign-in form. UsersHelper.Login checks the typed user name and password, and a
 * positive result counts as success. Success redirects the browser; zero or less shows an error
 * message on the page.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
namespace Helpdesk
{
    public class Login : System.Web.UI.Page
    {
        protected HtmlHead Head1;
        protected HtmlForm form1;
        protected TextBox txt_username;
        protected RequiredFieldValidator RequiredFieldValidator2;
        protected TextBox txt_pwd;
        protected RequiredFieldValidator RequiredFieldValidator3;
        protected Button Button1;

        protected void Page_Load(object sender, EventArgs e)
        {

        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            int result = UsersHelper.Login(txt_username.Text, txt_pwd.Text);
            if (result > 0)
            {

                // GetRedirectUrl computes the return URL for the request, and the numeric result
                // is passed to it as the user name.
                Response.Redirect(FormsAuthentication.GetRedirectUrl(result.ToString(), true));
            }
            else
            {
                Helper.Result(this, "用户名或者密码错误");
            }

            
        }
    }
}
