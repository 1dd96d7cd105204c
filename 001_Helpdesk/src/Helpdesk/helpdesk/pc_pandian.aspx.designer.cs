namespace Helpdesk.Helpdesk
{
    public partial class pc_pandian
    {
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
    }
}
