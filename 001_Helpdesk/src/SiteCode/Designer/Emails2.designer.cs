// Controls of Emails2 that its page (markup or compiled page class) declares and no designer file holds.
public partial class Emails2 {
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource2;
}
