// Controls of ConfirmDefPage (ConfirmDef.aspx.cs); its compiled page class is ASP/confirmdefpage_aspx.cs.
public partial class ConfirmDefPage {
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.DropDownList EntityTypeList;
    protected global::System.Web.UI.WebControls.TextBox Level;
    protected global::System.Web.UI.WebControls.DropDownList ConfirmTypeList;
    protected global::System.Web.UI.WebControls.Label LabelCategoryList;
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    protected global::System.Web.UI.WebControls.Label LabelTypeList;
    protected global::System.Web.UI.WebControls.DropDownList TypeList;
    protected global::System.Web.UI.WebControls.DropDownList UserList;
    protected global::System.Web.UI.WebControls.DropDownList TeamList;
    protected global::System.Web.UI.WebControls.DropDownList DepartmentList;
    protected global::System.Web.UI.WebControls.CheckBox UserDepartmentLeader;
    protected global::System.Web.UI.WebControls.CheckBox UserTeamLeader;
    protected global::System.Web.UI.WebControls.CheckBox AssignedUser;
    protected global::System.Web.UI.WebControls.Label AssetUser;
    protected global::System.Web.UI.WebControls.DropDownList AssetUserList;
    protected global::System.Web.UI.WebControls.CheckBox ConfirmNotifyByEmail1;
    protected global::System.Web.UI.WebControls.DropDownList Template1List;
    protected global::System.Web.UI.WebControls.Button Button_ShowTemplate1;
    protected global::System.Web.UI.WebControls.CheckBox ConfirmNotifyByEmail2;
    protected global::System.Web.UI.WebControls.DropDownList Template2List;
    protected global::System.Web.UI.WebControls.Button Button_ShowTemplate2;
    protected global::System.Web.UI.WebControls.CheckBox ConfirmNotifyDueToDepartmentLeaders;
    protected global::System.Web.UI.WebControls.CheckBox Active;
    protected global::System.Web.UI.WebControls.Button Button_Save;
}
