// Controls of JobPage that its markup (JobPage.aspx) declares and its code uses.
public partial class JobPage {
    protected global::System.Web.UI.WebControls.DropDownList AdminList;
    protected global::FredCK.FCKeditorV2.FCKeditor Body;
    protected global::System.Web.UI.WebControls.Button Button_InsertChild;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.CheckBox chkDeleteOriginalTicket;
    protected global::System.Web.UI.WebControls.TextBox CustomerFilter;
    protected global::System.Web.UI.WebControls.TextBox CustomerName;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.TextBox DateDue;
    protected global::System.Web.UI.WebControls.TextBox DateFinished;
    protected global::System.Web.UI.WebControls.TextBox EndDate;
    protected global::System.Web.UI.WebControls.GridView GridViewCustomers;
    protected global::System.Web.UI.WebControls.HiddenField HiddenBodyData;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelCreated;
    protected global::System.Web.UI.WebControls.HiddenField LabelHiddenFieldJobNumber;
    protected global::System.Web.UI.WebControls.Label LabelLoggedByName;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.TextBox Number;
    protected global::System.Web.UI.WebControls.DropDownList PriorityList;
    protected global::System.Web.UI.WebControls.TextBox StartDate;
    protected global::System.Web.UI.WebControls.DropDownList StatusList;
    protected global::System.Web.UI.WebControls.TextBox Subject;
    protected global::AjaxControlToolkit.TabPanel TabPanelComments;
    protected global::AjaxControlToolkit.TabPanel TabPanelLogging;
    protected global::System.Web.UI.WebControls.DropDownList TeamList;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
    protected global::System.Web.UI.WebControls.DropDownList UserList;
}
