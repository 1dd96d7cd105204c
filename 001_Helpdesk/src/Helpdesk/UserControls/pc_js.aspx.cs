/*
 * Shows pl_new when the id query value is missing, empty or "0", and pl_edit otherwise. The index
 * query value is kept in a public field for the markup.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.UserControls
{
    public class Pc_Js : System.Web.UI.Page
    {
        protected PlaceHolder pl_new;
        protected PlaceHolder pl_edit;

        public string index = "0";
        public string id = "";
        protected void Page_Load(object sender, EventArgs e)
        {
            
            index = Request.QueryString["index"];
            id = Request.QueryString["id"];

            if (String.IsNullOrEmpty(id) || id=="0")
            {
                pl_new.Visible = true ;
                pl_edit.Visible = false;
            }
            else
            {
                pl_new.Visible = false;
                pl_edit.Visible = true;
            }

        }
    }
}
