/*
 * Application and session event handlers. Only Session_Start has code: on a new session it sets an
 * islogin flag. When Helper.IsUseAd is on and the current identity is not a forms ticket, it also
 * logs that account in through UsersHelper.LoginAd.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.SessionState;

namespace Helpdesk
{
public partial class Global : System.Web.HttpApplication
{
  
    protected void Application_Start(object sender, EventArgs e)
    {

    }

    protected void Session_Start(object sender, EventArgs e)
    {
        // The flag is set before the login call, so the AD login is attempted at most once per
        // session even if later requests reach this handler.
        if (Session["islogin"]==null)
        {
            Session["islogin"]=1;
            // 域账户自动登录只用于 Windows 身份; 表单票据的名字是 uid, 不是域账户
            if (Helper.IsUseAd && HttpContext.Current.User != null && !(HttpContext.Current.User.Identity is FormsIdentity))
            {
                UsersHelper.LoginAd(HttpContext.Current.User.Identity.Name);
            }
            
        }
       
    }
   

    protected void Application_BeginRequest(Object sender, EventArgs e)
    {

    }

    protected void Application_AuthenticateRequest(Object sender, EventArgs e)
    {

    }

    protected void Application_Error(Object sender, EventArgs e)
    {

    }

    protected void Session_End(Object sender, EventArgs e)
    {

    }

    protected void Application_End(Object sender, EventArgs e)
    {

    }
}
}
