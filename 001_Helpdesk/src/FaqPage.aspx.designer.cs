// Controls of FaqPage that its compiled page class (ASP/faqpage_aspx.cs) builds.
public partial class FaqPage
{
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.CheckBox Active;
    protected global::System.Web.UI.WebControls.Label LabelNumber;
    protected global::System.Web.UI.WebControls.TextBox Number;
    protected global::System.Web.UI.WebControls.Label LabelSymptoms;
    protected global::System.Web.UI.WebControls.TextBox Symptoms;
    protected global::System.Web.UI.WebControls.Label LabelKeywords;
    protected global::System.Web.UI.WebControls.TextBox Keywords;
    protected global::System.Web.UI.WebControls.Label LabelMoreInformation;
    protected global::System.Web.UI.WebControls.TextBox MoreInformation;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
    protected global::System.Web.UI.WebControls.Label LabelProblem;
    protected global::FredCK.FCKeditorV2.FCKeditor ProblemDesc;
    protected global::System.Web.UI.WebControls.Label LabelResolution;
    protected global::FredCK.FCKeditorV2.FCKeditor ResolutionDesc;
    protected global::System.Web.UI.WebControls.Label LabelRating;
    protected global::AjaxControlToolkit.Rating Rating;
    protected global::AjaxControlToolkit.TabPanel TabPanelProblem;
    protected global::attachments_ascx Attachments;
    protected global::AjaxControlToolkit.TabPanel TabPanelAttachments;
    protected global::AjaxControlToolkit.TabContainer TabContainer1;
    protected global::System.Web.UI.WebControls.Button Button_Save;
}
