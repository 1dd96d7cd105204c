/*
 * Shows one knowledge-base article and lets readers vote for it. Page_Load counts the view and
 * loads the article with its category's note in one batch, returning 404 when the article is
 * absent. The note is treated as a semicolon-separated list of roles a reader needs, checked with
 * IsInAnyRoles unless the reader is an admin or the list contains "all roles;". imgvote_Click
 * increases the vote count on the page and in the table.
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
namespace Helpdesk.Helpdesk
{
    public partial class Viewkbase : System.Web.UI.Page
    {


        protected void Page_Load(object sender, EventArgs e)
        {

            if (!this.Page.IsPostBack)
            {
                int kbaseid = int.Parse(Request.QueryString["id"]);
                // The update returns no result set, so Tables[0] holds the select's rows; the view
                // is counted before the existence check.
                DataSet ds = DBHelper.Instance.ExeDataSet(@" update helpdesk_kbase set click=click+1 where id=" + kbaseid + @"; select helpdesk_kbase.*,note from helpdesk_kbase left join helpdesk_kbcategory on helpdesk_kbase.kcatid=helpdesk_kbcategory.id where helpdesk_kbase.id=" + kbaseid);
                if (ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
                {
                    Response.StatusCode = 404;
                    Response.SuppressContent = true;
                    return;
                }
                /// 如果一个id对应的文章存放的类别为adminonly，那么没有权限的用户显示deny页面
                string roles = ds.Tables[0].Rows[0]["note"].ToString().ToLower();
                // An empty note means the article has no role restriction.
                if (roles != "")
                {
                    if (!BLL.HelpdeskHelper.IsAdmin)
                    {
                        if (!roles.Contains("all roles;"))
                        {
                            if (!IsInAnyRoles(roles))
                            {
                                Response.Redirect("Deny.aspx");
                            }
                        }
                    }
                }

                FormView1.DataSource = ds;
                good.Text = ds.Tables[0].Rows[0]["good"].ToString();
                FormView1.DataBind();
            }
        }


        /// <summary>
        /// 判断当前用户是否属于指定的系统角色（rolelists必须用;分开，前后不要用;分割，如superusers;adminonly;）
        /// </summary>
        /// <param name="rolelists"></param>
        /// <returns></returns>
        public bool IsInAnyRoles(string rolelists)
        {
            // Both sides are lowercase because the caller lowers the note. User roles
            // 'Support;Admin' against the note 'support;' match on 'support'. Empty pieces are
            // skipped on the user side, so they never match.
            string[] roles = UserHelper.Role.ToLower().Split(';');
            string[] sysroles = rolelists.Split(';');
            foreach (string role in roles)
            {
                if (!string.IsNullOrEmpty(role))
                {
                    foreach (string sysrole in sysroles)
                    {
                        if (role == sysrole)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }
        protected void imgvote_Click(object sender, ImageClickEventArgs e)
        {
            // The label is incremented from its own persisted text rather than re-read from the
            // table.
            good.Text = (int.Parse(good.Text) + 1).ToString();
            DBHelper.Instance.ExeNonquery("update helpdesk_kbase set good=good+1 where id=" + int.Parse(Request.QueryString["id"]));
        }
    }
}
