namespace Helpdesk.Helpdesk
{
    public partial class Default
    {
        protected global::System.Web.UI.WebControls.Repeater rpt_news;
        protected global::System.Web.UI.WebControls.Repeater rpt_hot;
    }
}
