/*
 * Lets an administrator pick roles for the user given by the id query parameter. The first load
 * binds every role name into a list picker and preselects the user's current roles; the button
 * saves the picker's selection for that user.
 */
using System;
using System.Data;
using System.Collections;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Helpdesk.Admin
{
    public class Setright : System.Web.UI.Page
    {
        protected HtmlForm form1;
        protected Label lbl_username;
        protected Dotnetcms.Controls.ListPicker ctlRoles;
        protected Button Button1;

        int uid = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            // Parsed on every request, postbacks included, so the save handler writes to the same
            // user; a missing or non-numeric id throws.
            uid = int.Parse(Request.QueryString["id"]);
            if (!Page.IsPostBack)
            {
                ctlRoles.DataSource = UsersHelper.GetAllRoles().DefaultView;

                ctlRoles.DataField = "RoleName";
                ArrayList roles = new ArrayList();

                // The current roles arrive as one ';'-separated string, so 'A;B' becomes the
                // selection {"A","B"}, set before DataBind.
                ctlRoles.SelectedItems = UsersHelper.GetUserRolesString(uid).Split(';');

                ctlRoles.DataBind();

                DataTable dt = UsersHelper.GetUserInfoById(uid);
                if (dt.Rows.Count > 0)
                {
                    DataRow dr = dt.Rows[0];
                    lbl_username.Text = dr["displayname"].ToString();


                }





            }
        }
        protected void Button1_Click(object sender, EventArgs e)
        {



            UsersHelper.UpdateUserRoles(uid, ctlRoles.SelectedItems);


            Helper.Result(this, "操作成功");
                
        }
    }
}
