/*
 * Backs a user edit page that has two modes, chosen by the integer id query parameter. Without a
 * positive id it offers Add; otherwise it loads that user, locks the user name and offers Update
 * and Delete. Page_Load fills the department menu and the form only on the first request, so
 * values the user typed reach the button handlers on postback. Update refuses to write anything
 * when Helper.IsUseAd is set. Otherwise it saves the profile through UsersHelper and then the
 * three role flags with a separate statement.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Book.Admin
{
    public class EditUser : System.Web.UI.Page
    {
        protected HtmlForm form1;
        protected TextBox username;
        protected RequiredFieldValidator RequiredFieldValidator2;
        protected TextBox password;
        protected TextBox confirmpassword;
        protected TextBox email;
        protected RequiredFieldValidator RequiredFieldValidator1;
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
        protected DropDownList ddl_sex;
        protected CheckBox cb_ismgr;
        protected CheckBox cb_issec;
        protected CheckBox cb_isstaff;
        protected TextBox txt_intro;
        protected Button update;
        protected Button add;
        protected Button del;
        protected Literal lb_dept;

        /// <summary>
        /// Stays 0 when no id is given, which Page_Load treats as add mode; an id that is present
        /// but not numeric makes int.Parse throw.
        /// </summary>
        int uid = 0;
        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request.QueryString["id"] != null)
            {
                uid = int.Parse(Request.QueryString["id"]);
            }
           


            // The loop appends to lb_dept.Text, so it runs only on the first load; on a postback
            // it would add the departments again after the text restored from view state.
            if (!this.Page.IsPostBack)
            {
                DataSet ds = DBHelper.Instance.ExeDataSet(" select catname from users_dept order by orderid asc");
                int icount = 0;
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    // Department names are HTML-encoded before being written into the markup.
                    lb_dept.Text += @"     <DIV class=menuItem id=dept" + icount + ">" + HttpUtility.HtmlEncode(dr["catname"].ToString()) + "</DIV>";
                    // The counter gives each item a distinct element id; for example, three
                    // departments produce dept0, dept1 and dept2 in orderid order.
                    icount++;

                }
            }

            if (!this.Page.IsPostBack)
            {
                if (uid <= 0)
                {
                    update.Visible = false;
                    del.Visible = false;
                    add.Visible = true;
                    username.ReadOnly = false;

                }
                else
                {
                    username.ReadOnly = true;
                    update.Visible = true;
                    del.Visible = true;
                    add.Visible = false;


                    // Only the first row is used; if the id matches no user, the form stays empty
                    // while Update and Delete remain visible.
                    DataTable dt = UsersHelper.GetUserInfoById(uid);
                    if (dt.Rows.Count > 0)
                    {
                        DataRow dr = dt.Rows[0];
                        username.Text = dr["username"].ToString();
                        email.Text = dr["email"].ToString();
                        txt_department.Text = dr["department"].ToString();
                        txt_displayname.Text = dr["displayname"].ToString();
                        tel.Text = dr["tel"].ToString();
                        fax.Text = dr["fax"].ToString();
                        office.Text = dr["office"].ToString();
                        txt_title.Text = dr["title"].ToString();
                        txt_staffcode.Text = dr["staffcode"].ToString();
                        image_small.Text = dr["avtor"].ToString();
                        txt_intro.Text = dr["intro"].ToString();
                        // A flag counts as checked only when the stored value prints as exactly
                        // "1"; any other value, null included, leaves it unchecked.
                        cb_issec.Checked = dr["issec"].ToString() == "1" ? true : false;
                        cb_ismgr.Checked = dr["ismgr"].ToString() == "1" ? true : false;
                        cb_isstaff.Checked = dr["isstaff"].ToString() == "1" ? true : false;
                        try
                        {
                            // FindByValue returns null when the stored sex matches no list item,
                            // so the property access throws and the empty catch keeps the
                            // dropdown's default selection.
                            this.ddl_sex.Items.FindByValue(dr["sex"].ToString()).Selected = true;
                        }
                        catch
                        {

                        }


                    }



                }


            }



        }

        protected void update_Click(object sender, EventArgs e)
        {
            string isstaff = "1";
            string ismgr = "0";
            string issec = "0";
            isstaff = cb_isstaff.Checked ? "1" : "0";
            ismgr = cb_ismgr.Checked ? "1" : "0";
            issec = cb_issec.Checked ? "1" : "0";


            // The AD check comes after the flags are computed but before any database call, so in
            // that mode nothing is saved and a message tells the user to have the account changed
            // on the Windows server instead.
            if (Helper.IsUseAd)
            {
                Helper.Result(this,"AD模式下，请联系管理员到Windows Server上修改");
                return;
            }

            // Updates the profile fields for uid, including the password text and the selected sex
            // value; the role flags are written by the next statement, not by this call.
            UsersHelper.UpdateUser(uid, username.Text, password.Text, email.Text, txt_department.Text, txt_displayname.Text, tel.Text, fax.Text, office.Text,
                 txt_title.Text, txt_staffcode.Text, image_small.Text,ddl_sex.SelectedItem.Value, txt_intro.Text);
            // The checkbox flags computed above are stored with the user.
            DBHelper.Instance.ExeNonquery("update users_users set isstaff=@isstaff, ismgr=@ismgr, issec=@issec where uid=@uid",
                new System.Data.SqlClient.SqlParameter("@isstaff", int.Parse(isstaff)), new System.Data.SqlClient.SqlParameter("@ismgr", int.Parse(ismgr)),
                new System.Data.SqlClient.SqlParameter("@issec", int.Parse(issec)), new System.Data.SqlClient.SqlParameter("@uid", uid));

            Helper.Result(this, "更新成功");


        }
        protected void add_Click(object sender, EventArgs e)
        {
           int u = UsersHelper.AddUser(username.Text, password.Text, txt_displayname.Text, office.Text,
               fax.Text, tel.Text, email.Text, txt_department.Text,
                 image_small.Text, "", txt_title.Text, txt_staffcode.Text, txt_intro.Text);
           
           // AddUser returns a positive number on success; zero or less is reported as an existing
           // user name.
           if (u > 0)
           {
               Helper.Refresh("users_users_");
              
               Helper.Result(this, "添加成功");
           }
           else
           {

               Helper.Result(this, "用户名存在");
           }

        }



        protected void del_Click(object sender, EventArgs e)
        {

            // Deletes by the uid taken from the query string in Page_Load, then reports with the
            // same success message as Update.
            UsersHelper.DeleteUser(uid);
            Helper.Result(this, "更新成功");


        }
    }
}
