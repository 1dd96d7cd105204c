// Controls of CustomerPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class CustomerPage {
    protected global::System.Web.UI.WebControls.CheckBox Active;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::ASP.comments_ascx Comments;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox Email1;
    protected global::System.Web.UI.WebControls.TextBox Email2;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.Label LabelDescription;
    protected global::System.Web.UI.WebControls.Label LabelEmail1;
    protected global::System.Web.UI.WebControls.Label LabelEmail2;
    protected global::System.Web.UI.WebControls.Label LabelName;
    protected global::System.Web.UI.WebControls.Label LabelPriorityList;
    protected global::System.Web.UI.WebControls.Label LabelRating;
    protected global::System.Web.UI.WebControls.Label LabelSLA;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::ASP.logging_ascx Logging1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.DropDownList PriorityList;
    protected global::AjaxControlToolkit.Rating Rating;
    protected global::System.Web.UI.WebControls.DropDownList SlaList;
    protected global::AjaxControlToolkit.TabContainer TabContainer1;
    protected global::AjaxControlToolkit.TabPanel TabPanelComments;
    protected global::AjaxControlToolkit.TabPanel TabPanelCustomer;
    protected global::AjaxControlToolkit.TabPanel TabPanelLogging;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
}
