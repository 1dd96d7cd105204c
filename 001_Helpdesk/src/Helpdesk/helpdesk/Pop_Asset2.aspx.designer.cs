namespace helpdesk.helpdesk
{
    public partial class Pop_Asset2
    {
        protected global::System.Web.UI.WebControls.TextBox txt_key;

        protected global::System.Web.UI.WebControls.DropDownList ddl_usestatus;
    }
}
