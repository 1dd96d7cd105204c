namespace Helpdesk.Helpdesk
{
    public partial class Purchase_auditinglist
    {
        protected global::System.Web.UI.WebControls.GridView gv_waitlist;
    }
}
