public partial class AddIns_TalroDor_Support
{
    protected global::System.Web.UI.HtmlControls.HtmlForm form1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.DropDownList TalroDorDeviceList;
    protected global::System.Web.UI.WebControls.TextBox Body;
    protected global::System.Web.UI.WebControls.TextBox Email;
    protected global::System.Web.UI.WebControls.Button Button_Existing;
    protected global::System.Web.UI.WebControls.TextBox FirstName;
    protected global::System.Web.UI.WebControls.TextBox LastName;
    protected global::System.Web.UI.WebControls.TextBox Street;
    protected global::System.Web.UI.WebControls.TextBox City;
    protected global::System.Web.UI.WebControls.TextBox ZIP;
    protected global::System.Web.UI.WebControls.TextBox Country;
    protected global::System.Web.UI.WebControls.TextBox Phone;
    protected global::System.Web.UI.WebControls.Button Button_Submit;
    protected global::System.Web.UI.WebControls.Label LabelThankYou;
}
