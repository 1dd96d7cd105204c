// Controls of OrgUnitList that its page (markup or compiled page class) declares and no designer file holds.
public partial class OrgUnitList {
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_Update;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.TextBox Name;
    protected global::System.Web.UI.WebControls.TextBox OrgUnitID;
    protected global::System.Web.UI.WebControls.DropDownList ParentOrgUnit;
    protected global::System.Web.UI.WebControls.TreeView TreeView_OrgUnits;
    protected global::System.Web.UI.WebControls.TextBox UID;
}
