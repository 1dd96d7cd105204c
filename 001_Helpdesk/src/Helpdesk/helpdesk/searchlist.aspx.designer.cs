namespace Helpdesk.Helpdesk
{
    public partial class searchlist
    {
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
        protected global::System.Web.UI.WebControls.Repeater rpt_hot;
        protected global::System.Web.UI.WebControls.Repeater rpt_click;
        protected global::System.Web.UI.WebControls.Repeater rpt_good;
    }
}
