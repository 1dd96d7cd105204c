// Controls of AddIns_Uninstall_Report that its page (markup or compiled page class) declares and no designer file holds.
public partial class AddIns_Uninstall_Report {
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label Label12;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.DropDownList OrgUnitList;
    protected global::System.Web.UI.WebControls.DropDownList Status;
}
