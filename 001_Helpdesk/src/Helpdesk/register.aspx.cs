/*
 * Self-registration form. On submit it passes the entered fields to UsersHelper.Register. A
 * positive result counts as success: the page starts a redirect, calls Helper.Refresh with
 * "users_users_", and shows a success message pointing to default.aspx. Any other result is
 * reported as the username already existing.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace helpdesk
{
    public class Register : System.Web.UI.Page
    {
        protected HtmlHead Head1;
        protected HtmlForm form1;
        protected TextBox username;
        protected RequiredFieldValidator RequiredFieldValidator2;
        protected TextBox password;
        protected RequiredFieldValidator RequiredFieldValidator3;
        protected TextBox confirmpassword;
        protected RequiredFieldValidator RequiredFieldValidator4;
        protected CompareValidator cv_confirmpassword;
        protected TextBox email;
        protected RegularExpressionValidator RegularExpressionValidator1;
        protected TextBox txt_department;
        protected TextBox txt_displayname;
        protected TextBox tel;
        protected TextBox fax;
        protected TextBox office;
        protected TextBox txt_title;
        protected TextBox txt_staffcode;
        protected TextBox image_small;
        protected TextBox image_big;
        protected TextBox txt_mobile;
        protected DropDownList ddl_sex;
        protected TextBox txt_intro;
        protected Button submit;

        protected void Page_Load(object sender, EventArgs e)
        {

        }

        protected void submit_Click(object sender, EventArgs e)
        {

            string username = this.username.Text;
            string password = this.password.Text;

            string email = this.email.Text;
            string department = this.txt_department.Text;
            string tel = this.tel.Text;
            string office = this.office.Text;
            string fax = this.fax.Text;

            // Two of the arguments are passed as empty strings; all the other values come straight
            // from the form's text boxes.
            int temp = UsersHelper.Register(username, password, this.txt_displayname.Text, office, fax, tel, email, department
                       , image_small.Text, "", txt_title.Text, txt_staffcode.Text, txt_intro.Text, txt_mobile.Text, "");
            if (temp > 0)
            {
                // endResponse is false, so the lines after this one still run.
                // FormsAuthentication.GetRedirectUrl supplies the target from ReturnUrl or the
                // default page.
                Response.Redirect(FormsAuthentication.GetRedirectUrl(temp.ToString(), true), false);
                Helper.Refresh("users_users_");
                Helper.Result(this, "注册成功", "default.aspx");
            }
            else
            {
                Helper.Result(this, "用户名存在");
            }

        }
    }
}
