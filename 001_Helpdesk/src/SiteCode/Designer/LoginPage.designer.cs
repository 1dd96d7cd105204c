// Controls of LoginPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class LoginPage {
    protected global::System.Web.UI.WebControls.LinkButton Button_Submit;
    protected global::System.Web.UI.WebControls.TextBox Domain;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelDomain;
    protected global::System.Web.UI.WebControls.Label Label_PwdRecovery_Email;
    protected global::System.Web.UI.WebControls.Login Login1;
    protected global::System.Web.UI.WebControls.TextBox PwdRecovery_Email;
}
