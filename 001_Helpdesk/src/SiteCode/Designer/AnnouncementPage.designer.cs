// Controls of AnnouncementPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class AnnouncementPage {
    protected global::System.Web.UI.WebControls.DropDownList AdminList;
    protected global::FredCK.FCKeditorV2.FCKeditor Body;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::AjaxControlToolkit.CalendarExtender CalendarExtender2;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.TextBox EndDate;
    protected global::System.Web.UI.WebControls.ImageButton ImageEndDate;
    protected global::System.Web.UI.WebControls.ImageButton ImageStartDate;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelAdminList;
    protected global::System.Web.UI.WebControls.Label LabelBody;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.Label LabelName;
    protected global::System.Web.UI.WebControls.Label LabelRating;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::System.Web.UI.WebControls.Label Label_Date;
    protected global::System.Web.UI.WebControls.Label Label_EndDate;
    protected global::System.Web.UI.WebControls.Label Label_StartDate;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::AjaxControlToolkit.Rating Rating;
    protected global::System.Web.UI.WebControls.TextBox StartDate;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
    protected global::AjaxControlToolkit.CalendarExtender calendarExtender1;
}
