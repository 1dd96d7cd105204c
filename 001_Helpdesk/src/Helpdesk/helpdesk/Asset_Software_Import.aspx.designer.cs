namespace helpdesk.helpdesk
{
    public partial class Asset_Software_Import
    {
        protected global::System.Web.UI.WebControls.FileUpload f;

        protected global::System.Web.UI.WebControls.Button Button1;

        protected global::System.Web.UI.WebControls.CheckBox cb_del;

        protected global::System.Web.UI.WebControls.Label lbl_result;
    }
}
