// Controls of ListHeader that its page (markup or compiled page class) declares and no designer file holds.
public partial class ListHeader {
    protected global::System.Web.UI.WebControls.Image ImageTitle;
    protected global::System.Web.UI.WebControls.Label Title;
    protected global::System.Web.UI.WebControls.Label Title1;
}
