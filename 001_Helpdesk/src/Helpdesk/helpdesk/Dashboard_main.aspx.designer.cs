namespace Helpdesk.Helpdesk
{
    public partial class Dashboard_main
    {
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
        protected global::System.Web.UI.WebControls.ListView lv_lists;
    }
}
