namespace Book.Admin
{
    public partial class UserRoles
    {
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
    }
}
