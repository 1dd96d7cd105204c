// Controls of AddIns_Updates_Report that its page (markup or compiled page class) declares and no designer file holds.
public partial class AddIns_Updates_Report {
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.GridView GridView1;
}
