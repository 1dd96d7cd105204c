// Controls of AddIns_WebScan_WebScan that its page (markup or compiled page class) declares and no designer file holds.
public partial class AddIns_WebScan_WebScan {
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.Panel Panel1;
}
