/*
 * Holds the filter inputs for the download list and turns them into query values. Each getter
 * returns a string, with a fallback when its input is empty: "0" for no category, type, user or
 * unit, "_" for no name or description, and a seven-day window for missing dates. On first load it
 * checks permissions, locks the unit filter to the session's unit when "001002" is missing, binds
 * the category and type lists and sets the date defaults. Changing an option or pressing Show All
 * makes the hosting DownloadList page rebuild its parameters and rebind GridView1. GetScript
 * builds SQL condition text from the category and type.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class ListFilter : System.Web.UI.UserControl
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
            #region 初始化界面
            if (AuthorityManage.CheckAuthority(ViewState, "001002") == false)
            {
                LabelOrgunit.Visible = false;
                Button_ListOrgunits.Visible = false;
                ListOrgunits.Visible = false;
                ListOrgunitsList.Visible = false;
                Button_ClearOrgunit.Visible = false;
                // Without "001002" the unit pickers are hidden and the hidden unit ID is fixed to
                // Session["ID"], which must exist.
                HiddenOrgunitID.Value = Session["ID"].ToString();
            }
            // The list field starts as a copy of whatever unit ID was chosen or fixed above.
            HiddenOrgunitIDList.Value = HiddenOrgunitID.Value;

            MyDropDownListWork.Bind_ItemCategory("CATEGORY_ID", "CATEGORY_NAME", "");
            MyDropDownListWork.Bind_ItemType(0, "TYPE_ID", "TYPE_NAME", "");
            #endregion

            // The default range runs from seven days before today to today, in the server's short
            // date format.
            TextBox_StartDate.Text = System.DateTime.Now.AddDays(-7).ToShortDateString();
            TextBox_EndDate.Text = DateTime.Now.ToShortDateString();

            FireCalendarExtender();
        }
    }
    #endregion

    #region 显示所有
    protected void Button_All_Click(object sender, EventArgs e)
    {
        // Show All only triggers the same rebind as an option change; no input is cleared here.
        OptionMode_Changed(this, new EventArgs());
    }
    #endregion

    #region 查询事件
    protected void OptionMode_Changed(Object sender, EventArgs e)
    {
        // This needs a control with ID "ListHeader1" among the parent's children and a
        // DownloadList host page. Otherwise FindControl returns null or the cast throws.
        ListHeader myParent = (ListHeader)Parent.FindControl("ListHeader1");
        DownloadList myPage = (DownloadList)myParent.Page;
        myPage.BindDataSource();
        myPage.GridView1.DataBind();
    }
    #endregion
    #region 伸展日期控件
    protected void FireCalendarExtender()
    {
        CalendarExtender_TextBox_EndDate.Animated = true;
        // The chained assignment sets both Format and TodaysDateFormat to yyyy-MM-dd.
        CalendarExtender_TextBox_EndDate.TodaysDateFormat = CalendarExtender_TextBox_EndDate.Format = "yyyy-MM-dd";

        CalendarExtender_TextBox_StartDate.Animated = true;
        CalendarExtender_TextBox_StartDate.TodaysDateFormat = CalendarExtender_TextBox_StartDate.Format = "yyyy-MM-dd";
    }
    #endregion

    #region 功能函数
    /// <summary>
    /// 获取类別
    /// </summary>
    /// <returns></returns>
    public object GetCategoryID()
    {
        string strCategoryID;

        // GetCategoryID is called up to three times. A null or empty selection maps to "0", which
        // BindDataSource passes on and GetScript treats as no category filter.
        if (MyDropDownListWork.GetCategoryID() == null || MyDropDownListWork.GetCategoryID().ToString() == "")
            strCategoryID = "0";
        else
            strCategoryID = MyDropDownListWork.GetCategoryID().ToString();

        return strCategoryID;
    }
    /// <summary>
    /// 获取表单类型
    /// </summary>
    /// <returns></returns>
    public object GetTypeID()
    {
        string strTypeID;
        if (MyDropDownListWork.GetTypeID() == null || MyDropDownListWork.GetTypeID().ToString() == "")
            strTypeID = "0";
        else
            strTypeID = MyDropDownListWork.GetTypeID().ToString();

        return strTypeID;
    }
    /// <summary>
    /// 获取名称
    /// </summary>
    /// <returns></returns>
    public object GetName()
    {
        // For example, "ab'c" becomes "%ab''c%", while an empty box gives "_".
        if (TextBox_Name.Text == null || TextBox_Name.Text.ToString() == "")
            return "_";
        else
            return "%" + TextBox_Name.Text.ToString().Replace("'", "''") + "%";
    }
    /// <summary>
    /// 获取说明
    /// </summary>
    /// <returns></returns>
    public object GetDescription()
    {
        if (TextBox_Comment.Text == null || TextBox_Comment.Text.ToString() == "")
            return "_";
        else
            return "%" + TextBox_Comment.Text.ToString().Replace("'", "''") + "%";
    }
    /// <summary>
    /// 获取用户ID
    /// </summary>
    /// <returns></returns>
    public object GetUserID()
    {
        if (HiddenUserID.Value == null || HiddenUserID.Value.ToString() == "")
            return "0";
        else
            return HiddenUserID.Value.ToString();
    }
    /// <summary>
    /// 获取单位ID
    /// </summary>
    /// <returns></returns>
    public object GetOrgunitID()
    {
        // Without "001002" the session's unit is returned and the hidden field is ignored,
        // matching the lock set on first load.
        if (AuthorityManage.CheckAuthority(ViewState, "001002") == false)
            return Session["ID"].ToString();
        if (HiddenOrgunitID.Value == null || HiddenOrgunitID.Value.ToString() == "")
            return "0";
        else
            return HiddenOrgunitID.Value.ToString();
    }

    /// <summary>
    /// 获取开始日期
    /// </summary>
    /// <returns></returns>
    public object GetStartDate()
    {
        string StartDate = TextBox_StartDate.Text;
        // An empty start box falls back to seven days before today, the same value set on first
        // load.
        if (StartDate == null || StartDate.ToString() == "")
            return System.DateTime.Now.AddDays(-7).ToShortDateString();
        else
            return StartDate;
    }
    /// <summary>
    /// 获取结束日期
    /// </summary>
    /// <returns></returns>
    public object GetEndDate()
    {
        string EndDate = TextBox_EndDate.Text;
        if (EndDate == null || EndDate.ToString() == "")
            return DateTime.Now.ToShortDateString();
        else
            return EndDate;
    }

    /// <summary>
    /// 获取生成脚本
    /// </summary>
    /// <returns></returns>
    public object GetScript()
    {
        string ScriptRun;

        #region 时间段判断
        DateTime endDate, startDate;
        // The range check applies only when both dates parse, so an unparsable date skips it. When
        // the end date is before the start date, a message box is shown and an empty string is
        // returned.
        if (DateTime.TryParse(GetEndDate().ToString(), out endDate) && DateTime.TryParse(GetStartDate().ToString(), out startDate) && endDate < startDate)
        {
            ControlFactory.ShowMsgBox(false, Resources.LibResource.Warning.ToString(), Resources.LibResource.TimeError.ToString());
            return "";
        }
        #endregion

        string ScriptRun_1;
        #region CATEGORY
        string Category = GetCategoryID().ToString();

        ScriptRun_1 = " and 1=1 ";

        int categoryId;
        // int.TryParse keeps anything but an integer out of the condition text. A value of "0" or
        // a non-number leaves the neutral " and 1=1 ".
        if (!Category.Equals("0") && int.TryParse(Category, out categoryId))
            ScriptRun_1 = " and IC.CATEGORY_ID = " + categoryId + " ";

        LabelCategory.Visible = false;
        #endregion

        string ScriptRun_2;
        #region ITEM_TYPE
        string Type = GetTypeID().ToString();

        ScriptRun_2 = " and 1=1 ";

        int typeId;
        if (!Type.Equals("0") && int.TryParse(Type, out typeId))
            ScriptRun_2 = " and IT.TYPE_ID = " + typeId + " ";

        LabelType.Visible = false;
        #endregion

        string ScriptRun_3 = " ";

        // For example, category "5" and type "0" give " and IC.CATEGORY_ID = 5  and 1=1  ".
        ScriptRun = ScriptRun_1 + ScriptRun_2 + ScriptRun_3;

        return ScriptRun;
    }
    #endregion
}
