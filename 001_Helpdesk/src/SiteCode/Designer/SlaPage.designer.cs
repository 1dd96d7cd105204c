// Controls of SlaPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class SlaPage {
    protected global::System.Web.UI.WebControls.CheckBox Active;
    protected global::System.Web.UI.WebControls.CheckBox Basic;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox EndDate;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.CheckBox OnlyByDate;
    protected global::System.Web.UI.WebControls.TextBox ResolutionTime;
    protected global::System.Web.UI.WebControls.TextBox StartDate;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
}
