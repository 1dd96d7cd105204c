// Controls of ResolutionTime that its page (markup or compiled page class) declares and no designer file holds.
public partial class ResolutionTime {
    protected global::System.Web.UI.WebControls.ImageButton Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.DataList DataList1;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox Hours;
    protected global::System.Web.UI.WebControls.ImageButton ImageCheckAll;
    protected global::System.Web.UI.WebControls.Image ImageInsert;
    protected global::System.Web.UI.WebControls.ImageButton ImageUncheckAll;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.Label LabelComment;
    protected global::System.Web.UI.WebControls.Label LabelHours;
    protected global::System.Web.UI.WebControls.Label LabelMinutes;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::System.Web.UI.WebControls.TextBox Minutes;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
    protected global::System.Web.UI.UpdatePanel UpdatePanelNew;
    protected global::System.Web.UI.WebControls.Panel pnlNew;
    protected global::AjaxControlToolkit.PopupControlExtender popupextNew;
}
