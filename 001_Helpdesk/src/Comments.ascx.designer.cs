public partial class Comments
{
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;

    protected global::System.Web.UI.WebControls.DataList DataListComments;

    protected global::System.Web.UI.WebControls.Image ImageInsert;

    protected global::System.Web.UI.WebControls.ImageButton Button_Delete;

    protected global::System.Web.UI.WebControls.ImageButton ImageCheckAll;

    protected global::System.Web.UI.WebControls.ImageButton ImageUncheckAll;

    protected global::System.Web.UI.WebControls.Label LabelTypeList;

    protected global::System.Web.UI.WebControls.DropDownList TypeList;

    protected global::System.Web.UI.WebControls.Label LabelCategoryList;

    protected global::System.Web.UI.WebControls.DropDownList CategoryList;

    protected global::System.Web.UI.WebControls.Label LabelComment;

    protected global::System.Web.UI.WebControls.TextBox Description;

    protected global::System.Web.UI.WebControls.Button Button_Save;

    protected global::System.Web.UI.UpdatePanel UpdatePanelNewComment;

    protected global::System.Web.UI.WebControls.Panel pnlNewComment;

    protected global::AjaxControlToolkit.PopupControlExtender popupextNewComment;

    protected global::System.Web.UI.WebControls.Label Label1;
}
