/*
 * Manages categories placed under a top-level parent, each with a set of users entered as a
 * ';'-separated list of user names. Both the add button and the grid's row update look those names
 * up in users_users and keep only the names that exist. From them they build matching strings such
 * as ';3;7;' and ';userA;userB;'. For grid edits, RowUpdating stores the strings in hidden fields
 * and SqlDataSource1_Updating then copies them into the update command, which relies on the row
 * event firing before the data source runs its command.
 */
using System;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Helpdesk.Admin
{
    public class categories2 : System.Web.UI.Page
    {
        protected HiddenField hf_uids;
        protected HiddenField hf_usernames;
        protected DropDownList ddl_parentcategory;
        protected TextBox txt_catname;
        protected RequiredFieldValidator RequiredFieldValidator1;
        protected TextBox txt_orderid;
        protected TextBox txt_usernames;
        protected Button btnAdd;
        protected GridView GridView1;
        protected SqlDataSource SqlDataSource1;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (!this.Page.IsPostBack)
            {
                ddl_parentcategory.DataSource = CategoryHelper.GetTopCategory();
                ddl_parentcategory.DataTextField = "catname";
                ddl_parentcategory.DataValueField = "id";
                ddl_parentcategory.DataBind();
                // Restores the parent chosen before the last add; if that id is no longer in the
                // list, FindByValue returns null and the empty catch leaves the first entry
                // selected.
                if (Session["selectid"] != null)
                {
                    try
                    {
                        ddl_parentcategory.Items.FindByValue(Session["selectid"].ToString()).Selected = true;

                    }
                    catch
                    {

                    }

                }


            }

        }
        protected void GridView1_RowUpdating(object sender, GridViewUpdateEventArgs e)
        {
            GridViewRow gv = GridView1.Rows[e.RowIndex];
            // In edit mode, the first control of the fifth cell is the TextBox holding the edited
            // list of user names.
            string username = ((TextBox)gv.Cells[4].Controls[0]).Text;




            SqlCommand sqlcom = new SqlCommand();
            SqlConnection sqlcon = new SqlConnection(Helper.GetCon());

            sqlcom.Connection = sqlcon;
            sqlcon.Open();
            string sql = "";
            // Both strings start with ';' and every accepted entry adds a trailing ';', so each id
            // sits between two separators.
            string uids = ";";
            string usernames = ";";

            foreach (string u in username.Split(';'))
            {
                // Empty pieces from a leading, trailing or doubled ';' are skipped.
                if (u != "")
                {
                    sql = " select uid from users_users where username=@username ";
                    sqlcom.CommandText = sql;
                    sqlcom.Parameters.Clear();
                    sqlcom.Parameters.AddWithValue("@username", u);
                    object obj = sqlcom.ExecuteScalar();
                    // A name with no matching user is dropped; for example, 'userA;nobody' yields
                    // uids ';3;' if userA has uid 3.
                    if (obj != null && obj != DBNull.Value)
                    {
                        uids += obj + ";";
                        usernames += u + ";";
                    }




                }
            }

            sqlcon.Close();
            hf_uids.Value = uids;
            hf_usernames.Value = usernames;
        }
        protected void Button1_Click(object sender, EventArgs e)
        {
            // Saved before inserting, so Page_Load preselects the same parent when the page is
            // shown again.
            Session["selectid"] = ddl_parentcategory.SelectedItem.Value;

            string catname = txt_catname.Text;
            string orderid = txt_orderid.Text;
            string username = txt_usernames.Text;


            // A blank order id becomes 0; any other non-integer text makes int.Parse throw before
            // the insert.
            if (string.IsNullOrEmpty(orderid))
            {
                orderid = "0";

            }


            SqlCommand sqlcom = new SqlCommand();
            SqlConnection sqlcon = new SqlConnection(Helper.GetCon());

            sqlcom.Connection = sqlcon;
            sqlcon.Open();
            string sql = "";
            string uids = ";";
            string usernames = ";";

            foreach (string u in username.Split(';'))
            {
                if (u != "")
                {
                    sql = " select uid from users_users where username=@username ";
                    sqlcom.CommandText = sql;
                    sqlcom.Parameters.Clear();
                    sqlcom.Parameters.AddWithValue("@username", u);
                    object obj = sqlcom.ExecuteScalar();
                    if (obj != null && obj != DBNull.Value)
                    {
                        uids += obj + ";";
                        usernames += u + ";";
                    }




                }
            }

            sqlcon.Close();



            //插入类别
                  

            CategoryHelper.InsertCategory(catname, int.Parse(ddl_parentcategory.SelectedItem.Value), int.Parse(orderid), 1, uids, usernames);

            Helper.Result(this, "操作成功", "categories2.aspx");
            


        
        }


        protected void SqlDataSource1_Updating(object sender, SqlDataSourceCommandEventArgs e)
        {

            e.Command.Parameters["@uids"].Value = hf_uids.Value;
            e.Command.Parameters["@usernames"].Value = hf_usernames.Value;

        }
    }
}
