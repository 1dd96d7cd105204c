/*
 * Handles a registration form. On submit it passes the form's text boxes to UsersHelper.Register.
 * A positive result redirects the user, refreshes a cached user list and shows a success message.
 * Any other result is reported as an existing username.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Book.BLL;
namespace Book
{
    public partial class Register : System.Web.UI.Page
    {
       

        protected void Page_Load(object sender, EventArgs e)
        {

        }
        protected void submit_Click(object sender, EventArgs e)
        {
            string username = this.username.Text;
            string password = this.password.Text;
            string mail = this.email.Text;
            string department = this.txt_department.Text;
            string tel = this.tel.Text;
            string office = this.office.Text;
            string fax = this.fax.Text;
            // Register returns an int. Values above zero count as success, and that value is also
            // passed as the user name to FormsAuthentication.GetRedirectUrl below.
            int result = UsersHelper.Register(
                this.username.Text, 
                this.password.Text, 
                this.txt_displayname.Text,
                this.office.Text,

                this.fax.Text,

                this.tel.Text,

                this.email.Text,

                this.txt_department.Text,

                this.image_small.Text,

                "",

                this.txt_title.Text,

                this.txt_staffcode.Text,
                this.txt_intro.Text
                );
            if (result > 0)
            {

                // Passing false keeps the response running, so the cache refresh and the success
                // message below still execute after the redirect is set.
                Response.Redirect(FormsAuthentication.GetRedirectUrl(result.ToString(), true), false);
                Helper.Refresh("users_users_");
                Helper.Result(this, "注册成功", "default.aspx");

            }

            else

            {
                // A result of zero or less shows the "username exists" message and leaves the user
                // on the form.
                Helper.Result(this, "用户名存在");


            }
        }
    }
}
