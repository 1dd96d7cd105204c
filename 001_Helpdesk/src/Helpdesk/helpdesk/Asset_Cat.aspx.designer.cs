namespace helpdesk.helpdesk
{
    public partial class Asset_Cat
    {
        protected global::System.Web.UI.WebControls.HiddenField hf_types;
    }
}
