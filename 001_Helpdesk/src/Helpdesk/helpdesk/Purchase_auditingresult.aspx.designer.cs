namespace Helpdesk.Helpdesk
{
    public partial class Purchase_auditingresult
    {
        protected global::System.Web.UI.WebControls.Label lbl_result;
        protected global::System.Web.UI.WebControls.TextBox to;
        protected global::System.Web.UI.WebControls.TextBox cc;
        protected global::System.Web.UI.WebControls.TextBox note;
        protected global::System.Web.UI.WebControls.Button Button1;
    }
}
