namespace Helpdesk.Helpdesk {

    public partial class surverys_ {

        protected global::System.Web.UI.WebControls.TreeView tv_nav;
    }
}
