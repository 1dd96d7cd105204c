/*
 * Lists the users whose department path starts with the root query value, covering that department
 * and all of its sub-departments, sorted by user name, with aliased headers for the grid.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.admin
{
    /// <summary>
    /// 钉钉或企业微信部门 (root, 全路径) 及其下级部门的用户 (users_users.oudept), 同 DingTalk_Dept / Wx_Dept 树的计数; Qywx_Dept_Users.aspx 也用此类
    /// </summary>
    public partial class Dingtalk_Dept_Users : Page
    {
        protected GridView gv_list;

        protected void Page_Load(object sender, EventArgs e)
        {
            // The "%" suffix turns root into a path prefix; a missing root becomes "%" alone, and
            // the grid then shows every user in the table.
            gv_list.DataSource = DBHelper.Instance.ExeDataSet(@"select username as 用户名, displayname as 姓名, department as 部门, title as 职位, email as 邮箱, tel as 电话, oudept as 部门路径
 from users_users where oudept like @root order by username", new SqlParameter("@root", Request.QueryString["root"] + "%"));
            gv_list.DataBind();
        }
    }
}
