namespace Helpdesk.Helpdesk {

    public partial class reporting_ {

        protected global::System.Web.UI.WebControls.TreeView tv_nav;
    }
}
