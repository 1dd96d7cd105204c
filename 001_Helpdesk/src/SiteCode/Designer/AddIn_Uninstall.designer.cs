// Controls of AddIn_Uninstall that its page (markup or compiled page class) declares and no designer file holds.
public partial class AddIn_Uninstall {
    protected global::System.Web.UI.WebControls.CheckBox CheckBoxWhy1;
    protected global::System.Web.UI.WebControls.CheckBox CheckBoxWhy2;
    protected global::System.Web.UI.WebControls.CheckBox CheckBoxWhy3;
    protected global::System.Web.UI.WebControls.TextBox Email;
    protected global::System.Web.UI.WebControls.ImageButton ImageButtonLogo;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.TextBox Note;
}
