namespace Helpdesk.Helpdesk
{
    public partial class purchase_
    {
        protected global::System.Web.UI.WebControls.TreeView tv_nav;
        protected global::System.Web.UI.WebControls.Panel pnl_support;
    }
}
