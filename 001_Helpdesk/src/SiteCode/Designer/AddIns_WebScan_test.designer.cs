// Controls of AddIns_WebScan_test that its page (markup or compiled page class) declares and no designer file holds.
public partial class AddIns_WebScan_test {
    protected global::System.Web.UI.WebControls.TextBox TextBoxUID;
}
