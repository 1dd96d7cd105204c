/*
 * On first load only, checks permission "001014" and shows a warning message box when it is
 * missing; the control has no other logic.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class ListHeader : System.Web.UI.UserControl
{
    #region 页面加载
    protected void Page_Load(object sender, EventArgs e)
    {
        if (Page.IsPostBack == false)
        {
            #region 系统权限判断
            if (!AuthorityManage.CheckAuthority(ViewState, "001014"))
            {
                ControlFactory.ShowMsgBox(false, Resources.LibResource.Warning.ToString(), Resources.LibResource._NoPermission.ToString());
            }
            #endregion
        }
    }
    #endregion
}
