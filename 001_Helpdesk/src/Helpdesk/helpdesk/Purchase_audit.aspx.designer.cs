namespace Helpdesk.Helpdesk {

    public partial class Purchase_audit {

        protected global::System.Web.UI.WebControls.Label lbl_info;

        protected global::System.Web.UI.WebControls.Label lbl_status;

        protected global::System.Web.UI.WebControls.GridView gv_details;

        protected global::System.Web.UI.WebControls.Button btn_pass;

        protected global::System.Web.UI.WebControls.Button btn_deny;
    }
}
