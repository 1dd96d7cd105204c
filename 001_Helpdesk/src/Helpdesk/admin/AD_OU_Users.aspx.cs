/*
 * Lists the domain users whose OU path starts with the root query value, covering that OU and
 * every OU beneath it, sorted by user name, with Chinese column aliases used as the grid headers.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI.WebControls;
using helpdesk.BLL;

namespace helpdesk.Admin
{
    /// <summary>
    /// 某 OU (root, 全路径) 及其下级 OU 的域用户, 同 Ad_OU 树的计数
    /// </summary>
    public partial class AD_OU_Users : System.Web.UI.Page
    {
        protected GridView gv_list;

        protected void Page_Load(object sender, EventArgs e)
        {
            // Appending "%" makes root a prefix match; with no root the parameter is just "%", so
            // every user is listed, and any % or _ inside root also acts as a wildcard.
            gv_list.DataSource = DBHelper.Instance.ExeDataSet(@"select username as 用户名, displayname as 姓名, department as 部门, title as 职位, email as 邮箱, tel as 电话, oudept as OU
 from ad_users where oudept like @root order by username", new SqlParameter("@root", Request.QueryString["root"] + "%"));
            gv_list.DataBind();
        }
    }
}
