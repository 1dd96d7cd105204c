// Controls of DownloadPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class DownloadPage {
    protected global::System.Web.UI.WebControls.Button Button_Download;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Link;
    protected global::System.Web.UI.WebControls.TextBox CustomerName;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox Email;
    protected global::System.Web.UI.WebControls.TextBox FilePath;
    protected global::System.Web.UI.WebControls.FileUpload FileUpload1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.Label LabelCustomer;
    protected global::System.Web.UI.WebControls.Label LabelEmail;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::System.Web.UI.WebControls.Label Label_FileUpload1;
    protected global::System.Web.UI.WebControls.Label Label_Link;
    protected global::System.Web.UI.WebControls.TextBox Link;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::AjaxControlToolkit.Rating Rating;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
}
