// Controls of Confirmation that its page (markup or compiled page class) declares and no designer file holds.
public partial class Confirmation {
    protected global::System.Web.UI.WebControls.Button Button_Protocol;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label LabelSavedFile;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
}
