public partial class Navigation
{
    protected global::System.Web.UI.ScriptManager ScriptManager1;
    protected global::System.Web.UI.WebControls.ImageButton SelriRo;
    protected global::System.Web.UI.WebControls.TreeView TreeView_Sitemap;
    protected global::System.Web.UI.HtmlControls.HtmlTableCell Panel1;
    protected global::System.Web.UI.HtmlControls.HtmlTableCell Panel2;
    protected global::System.Web.UI.WebControls.TextBox SearchText;
    protected global::AjaxControlToolkit.TextBoxWatermarkExtender TextBoxWatermarkExtender1;
    protected global::System.Web.UI.WebControls.Button Button_Search;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Tickets;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Emails;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Jobs;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Orders;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Announcements;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_FAQ;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Downloads;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Attachments;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Comments;
    protected global::System.Web.UI.WebControls.Panel pnlSearch;
    protected global::AjaxControlToolkit.PopupControlExtender popupextSearch;
    protected global::System.Web.UI.WebControls.Label Unregistered;
    protected global::System.Web.UI.WebControls.DropDownList OrgUnitList;
    protected global::System.Web.UI.WebControls.DropDownList Language;
    protected global::System.Web.UI.WebControls.Button Button_CurrentUser;
    protected global::System.Web.UI.WebControls.Button Button_Logout;
    protected global::System.Web.UI.HtmlControls.HtmlTableCell Panel3;
    protected global::System.Web.UI.WebControls.ContentPlaceHolder ContentPlaceHolder1;
    protected global::System.Web.UI.HtmlControls.HtmlTableCell Panel4;
    protected global::System.Web.UI.HtmlControls.HtmlForm form1;
}
