/*
 * Lists download records in GridView1 through ObjectDataSource1, whose select parameters are
 * rebuilt from the ListFilter getters each time BindDataSource runs. The first load checks
 * permission "001014" and binds, and sorting rebinds. The ListFilter control also calls
 * BindDataSource and then GridView1.DataBind when its filter options change. Row binding adds
 * hover scripts, writes the footer count, reformats the date cell and shows the column-1 image
 * only with permission. Batch delete removes each checked row through GLOBAL.DeleteDownload,
 * writes one log entry per ID and rebinds.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Collections.Generic;
using System.Resources;

public partial class DownloadList : System.Web.UI.Page
{
    #region 页面加载
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            #region 系统权限判断
            // A missing permission only shows a message box here; the binding below still runs.
            if (!AuthorityManage.CheckAuthority(ViewState, "001014"))
            {
                ControlFactory.ShowMsgBox(false, Resources.LibResource.Warning.ToString(), Resources.LibResource._NoPermission.ToString());
            }
            #endregion

            BindDataSource();
        }
    }
    #endregion

    #region 绑定数据源
    public void BindDataSource()
    {
        // Setting EditIndex to -1 takes the grid out of row edit mode before it is rebound.
        GridView1.EditIndex = -1;

        #region 公共查询字段
        // Clearing first keeps repeated calls from adding a second parameter with the same name.
        // BindDataSource does not call DataBind itself, so callers that need fresh rows call
        // GridView1.DataBind afterwards.
        ObjectDataSource1.SelectParameters.Clear();
        ObjectDataSource1.SelectParameters.Add("CATEGORY_ID", ListFilter.GetCategoryID());
        ObjectDataSource1.SelectParameters.Add("TYPE_ID", ListFilter.GetTypeID());
        // The single pattern from GetName feeds both the file-name and the display-name
        // parameters.
        ObjectDataSource1.SelectParameters.Add("ATTACHMENT_FILENAME", ListFilter.GetName());
        ObjectDataSource1.SelectParameters.Add("ATTACHMENT_NAME", ListFilter.GetName());
        ObjectDataSource1.SelectParameters.Add("ATTACHMENT_DESCRIPTION", ListFilter.GetDescription());
        ObjectDataSource1.SelectParameters.Add("DOWNLOADER_USER_ID", ListFilter.GetUserID());
        ObjectDataSource1.SelectParameters.Add("DOWNLOAD_ORGUNIT_ID", ListFilter.GetOrgunitID());
        #endregion

        #region 其他查询字段
        ObjectDataSource1.SelectParameters.Add("StartDate", ListFilter.GetStartDate());
        ObjectDataSource1.SelectParameters.Add("EndDate", ListFilter.GetEndDate());
        #endregion
    }
    #endregion

    #region 绑定行
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        #region 设置鼠标经过效果
        // Header and footer rows have RowIndex -1, so only data rows get the hover handlers.
        if (e.Row.RowIndex > -1)
        {
            e.Row.Attributes.Add("onmouseover", "onRowOver(this);");
            e.Row.Attributes.Add("onmouseout", "onRowOut(this);");
        }
        #endregion
        #region 绑定行数
        if (e.Row.RowType == DataControlRowType.Footer)
        {
            // The footer label shows GridView1.Rows.Count as read at the moment the footer row is
            // bound.
            System.Web.UI.WebControls.Label LabelTotal = (System.Web.UI.WebControls.Label)e.Row.FindControl("LabelTotal");
            if (LabelTotal != null)
                LabelTotal.Text = "" + GridView1.Rows.Count + "";
        }
        #endregion
        #region 绑定日期
        DownloadList myThis = (DownloadList)this.Page;

        // Column 4 holds a date. An empty bound value renders as "&nbsp;" and is left alone; any
        // other value is passed through GLOBAL.GetObjectDateTime and written back with ToString.
        string cellValue = e.Row.Cells[4].Text;
        if (e.Row.RowType == DataControlRowType.DataRow && cellValue != "&nbsp;")
            e.Row.Cells[4].Text = GLOBAL.GetObjectDateTime(cellValue).ToString();

        if (e.Row.RowIndex > -1)
        {
            // Column 1's first control must be an Image, or this cast throws. Its visibility
            // follows the same check as GetAuthority.
            Image Image = (Image)e.Row.Cells[1].Controls[0];
            Image.Visible = myThis.GetAuthority();
        }
        #endregion
    }
    #endregion

    #region 排序事件
    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        BindDataSource();
    }
    #endregion 

    #region 创建新资料
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("DownloadPage.aspx");
    }
    #endregion

    #region 批量删除
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // The permission is checked again on this postback rather than relying on the first load.
        if (GetAuthority() == true)
        {
            List<int> list = new List<int>();

            foreach (GridViewRow gr in GridView1.Rows)
            {
                if (gr.RowType == DataControlRowType.DataRow)
                {
                    CheckBox cb = (CheckBox)gr.FindControl("chkSelect");
                    if (cb != null && cb.Checked == true)
                    {
                        // DataKeys is indexed by the row's position on the current page, and its
                        // value must convert to an integer.
                        list.Add(Convert.ToInt32(GridView1.DataKeys[gr.RowIndex].Value));
                    }
                }
            }

            if (list.Count > 0)
            {
                // One array is reused for every ID: its single row is overwritten with the key
                // name "ID" and the current ID before each log write.
                String[,] logLocaleParamArray = new String[1, 2];
                for (int i = 0; i < list.Count; i++)
                {
                    GLOBAL.DeleteDownload(list[i]);
                    logLocaleParamArray[0, 0] = "ID";
                    logLocaleParamArray[0, 1] = list[i] + "";
                    // Session["uID"] and ViewState["Orgsortid"] must be set, or ToString throws
                    // partway through the loop after the earlier deletions have already run.
                    Log systemLog = new Log(Session["uID"].ToString(), "SZDW_SYSTEM", "DownloadList.aspx", "DownloadList.aspx", "150008", "02", ViewState["Orgsortid"].ToString(), logLocaleParamArray);
                    systemLog.Write();
                }
                // Rebinding after the loop refreshes the grid so the deleted rows no longer
                // appear.
                BindDataSource();
                GridView1.DataBind();
            }
        }
        else
        {
            ControlFactory.ShowMsgBox(false, Resources.LibResource.Warning.ToString(), Resources.LibResource._NoPermission.ToString());
        }
    }
    #endregion

    #region 功能函数
    #region 获得查询权限
    public bool GetAuthority()
    {
        return AuthorityManage.CheckAuthority(ViewState, "001014");
    }
    #endregion
    #endregion
}
