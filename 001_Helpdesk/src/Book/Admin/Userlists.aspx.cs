/*
 * Shows a user list in a ListView, filtered by the search box text. The list is rebound from
 * UsersHelper.GetAllUsers on every request during PreRender, and the button handler also binds
 * with the same text.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace Book.Admin
{
    public class Userlists : System.Web.UI.Page 
    {
        protected TextBox txtsearchname;
        protected Button Button1;
        protected ListView lv_lists;
        protected DataPager DataPager1;

        protected void Page_Load(object sender, EventArgs e)
        {
        
        }
        protected void Page_PreRender(object sender, EventArgs e)
        {
            // PreRender runs after postback event handlers, so each render uses the search text as
            // it stands when the page is drawn.
            Bind(txtsearchname.Text);
        }


        public void Bind(string key)
        {
            // Only the first table of the returned DataSet is bound.
            lv_lists.DataSource = UsersHelper.GetAllUsers(key).Tables[0];
            lv_lists.DataBind();
        } 

        public void search_Click(object sender, EventArgs e)
        {

        }

        protected void lv_lists_PagePropertiesChanging1(object sender, PagePropertiesChangingEventArgs e)
        {

        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            Bind(txtsearchname.Text);
        }
    }
}
