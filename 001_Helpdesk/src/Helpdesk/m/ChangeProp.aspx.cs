/*
 * Lets a Supporter update a ticket's method, status and hours, optionally close it, and record
 * themselves as the handler. The update text is built from fragments: the close columns are added
 * only when the close list's value is "close", and the handler columns always follow. After
 * saving, a script closes the parent window's layer dialogs.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using Helpdesk.BLL;

namespace helpdesk.m
{
    public partial class ChangeProp : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!UserHelper.IsInAnyRoles(HelpdeskConst.Supporter))
            {
                Response.Redirect("../deny.aspx");
                return;
            }
        }

        protected void btn_reply_Click(object sender, EventArgs e)
        {
            // The id is read only on save and passed as a parameter in its string form.
            string id = Request.QueryString["id"];
            int uid = UserHelper.GetUserId;
            string uname = UserHelper.GetUserName;

            string sql = "update helpdesk_lists set method=@method, status=@status,hour=@hour,";
            // The close fragment sits between the fixed columns and the handler columns, so its
            // trailing comma is needed.
            if (ddl_close.Text == "close")
            {
                sql = sql + " isclose=1, closeby=@uname, closedate=getdate(), ";
            }
            // The user id is an int from UserHelper and is concatenated directly into the text.
            sql = sql + " handleby=@uname,handleid=" + uid.ToString() + ",handledate=GETDATE() ";
            sql = sql + " where id=@id";

            SqlParameter[] parameters = new SqlParameter[]{
                         new SqlParameter("@method", ddl_method.Text)
                        ,new SqlParameter("@status", ddl_status.Text)
                        ,new SqlParameter("@hour", txt_hour.Text)
                        ,new SqlParameter("@uname", uname)
                        ,new SqlParameter("@id", id)
                    };

            DBHelper.Instance.ExeNonquery(sql, parameters);
            string s = "<script>   parent.layer.closeAll(); </script>";
            Page.RegisterClientScriptBlock("exess", s);
                  
        }
        
    }
}
