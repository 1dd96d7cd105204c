// Controls of SlaList that its page (markup or compiled page class) declares and no designer file holds.
public partial class SlaList {
    protected global::System.Web.UI.WebControls.Button Button_Activate;
    protected global::System.Web.UI.WebControls.Button Button_Deactivate;
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_Insert;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::ASP.listheader_ascx ListHeader1;
}
