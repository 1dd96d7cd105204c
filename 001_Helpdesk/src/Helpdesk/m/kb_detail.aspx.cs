/*
 * Shows one knowledge-base article and, in the same batch, increments its click count. Access is
 * then limited by the role list held in its category's note column.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;

namespace helpdesk.m
{
    public partial class kb_detail : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            string kbid = int.Parse(Request.QueryString["id"]).ToString();
            // The select and the click update run together, so the count rises before the role
            // check below.
            DataSet ds = Helpdesk.BLL.DBHelper.Instance.ExeDataSet(" select helpdesk_kbase.*,note from helpdesk_kbase with (nolock) left join helpdesk_kbcategory with (nolock) on helpdesk_kbase.kcatid=helpdesk_kbcategory.id  where helpdesk_kbase.id=" + kbid + " ;  update helpdesk_kbase set click=click+1 where id=" + kbid);

            // Rows[0] throws when no article matches the id.
            string roles= ds.Tables[0].Rows[0]["note"].ToString().ToLower();

            string uid = UserHelper.Role;

            // An empty note means no restriction. Admins and notes containing "all roles;" also
            // pass; otherwise the user's role must appear in the note.
            if (roles != "")
            {
                if (!R.IsAdmin)
                {
                    if (!roles.Contains("all roles;"))
                    {

                        if (!R.IsInAnyRoles(roles, uid))
                        {
                            Response.Redirect("../deny.aspx");
                        }
                    }
                  
                }
                  
            }

            FormView1.DataSource = ds;
            FormView1.DataBind();
         
        }
    }
}
