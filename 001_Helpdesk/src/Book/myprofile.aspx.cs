/*
 * Lets a signed-in user view and edit their own profile. On first load it redirects anonymous
 * visitors to login.aspx, takes the uid from the forms identity name, and fills the form from
 * UsersHelper.GetUserInfoById. Submit sends every field to UsersHelper.UpdateUser and shows an
 * extra notice in AD mode.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using  DNHelper;

namespace Book
{
	public partial  class MyProfile : System.Web.UI.Page
	{
        public string avtor = "";
        public int uid = 0;
        protected void Page_Load(object sender, System.EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                if (!Request.IsAuthenticated)
                {
                    Response.Redirect("login.aspx");
                }
                // The forms ticket name is the numeric uid, as set by the login pages. A
                // non-numeric name makes int.Parse throw.
                uid = int.Parse(this.Page.User.Identity.Name);
                if (!this.Page.IsPostBack)
                {


                    DataTable dt = UsersHelper.GetUserInfoById(uid);
                   
                    
                    if (dt.Rows.Count > 0)
                    {
                        DataRow dr = dt.Rows[0];
                        username.Text = dr["username"].ToString();
                        email.Text = dr["email"].ToString();
                        department.Text = dr["department"].ToString();
                        txt_displayname.Text = dr["displayname"].ToString();
                        tel.Text = dr["tel"].ToString();
                        fax.Text = dr["fax"].ToString();
                        office.Text = dr["office"].ToString();
                        txt_title.Text = dr["title"].ToString();
                        txt_staffcode.Text = dr["staffcode"].ToString();
                        avtor=image_small.Text = dr["avtor"].ToString();
                        


                        txt_intro.Text= dr["intro"].ToString();

                        mobile.Text = dr["mobile"].ToString();

                        try
                        {
                            // If the stored sex value is missing from the list, FindByValue
                            // returns null. The exception is swallowed and the default stays
                            // selected.
                            ddl_sex.Items.FindByValue(dr["sex"].ToString()).Selected = true;
                        }
                        catch
                        {

                        }

                    }
                }
            }



        }

	
        protected void submit_Click(object sender, System.EventArgs e)
        {
            if (Helper.IsUseAd)
            {
                // The user id comes from UserHelper.GetUserId, not the uid field, which is only
                // set on first load and is 0 on postback.
                UsersHelper.UpdateUser(UserHelper.GetUserId, username.Text, password.Text, email.Text, department.Text, txt_displayname.Text, tel.Text, fax.Text, office.Text, txt_title.Text, txt_staffcode.Text, image_small.Text, ddl_sex.SelectedItem.Value, txt_intro.Text, mobile.Text,"");
                // The local row is updated, but the message warns that the directory overwrites
                // these values at the next login.
                Helper.Result(this, "本地更新成功,但是在集成域AD模式下，windows server会在下次登录时，再次覆盖本次更新，请联系管理员在服务器上更新。");
            }
            else
            {
              UsersHelper.UpdateUser(UserHelper.GetUserId, username.Text, password.Text, email.Text, department.Text, txt_displayname.Text, tel.Text, fax.Text, office.Text, txt_title.Text, txt_staffcode.Text, image_small.Text, ddl_sex.SelectedItem.Value, txt_intro.Text, mobile.Text,"");
              Helper.Result(this, "更新成功", "MyProfile.aspx");
              Helper.Result(this, "更新成功", "MyProfile.aspx");

            }

        }

	}
}
