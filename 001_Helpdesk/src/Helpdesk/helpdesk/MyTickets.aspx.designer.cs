namespace Helpdesk.Helpdesk
{
    public partial class MyTickets
    {
        protected global::System.Web.UI.HtmlControls.HtmlAnchor a0;
        protected global::System.Web.UI.WebControls.Label lbl_total;
        protected global::System.Web.UI.HtmlControls.HtmlAnchor a1;
        protected global::System.Web.UI.WebControls.Label lbl_unsolved;
        protected global::System.Web.UI.HtmlControls.HtmlAnchor a2;
        protected global::System.Web.UI.WebControls.Label lbl_solved;
        protected global::System.Web.UI.HtmlControls.HtmlAnchor a3;
        protected global::System.Web.UI.WebControls.Label lbl_pending;
        protected global::System.Web.UI.HtmlControls.HtmlAnchor a4;
        protected global::System.Web.UI.WebControls.Label lbl_closed;
        protected global::System.Web.UI.HtmlControls.HtmlAnchor a5;
        protected global::System.Web.UI.WebControls.Label lbl_unclosed;
        protected global::System.Web.UI.HtmlControls.HtmlGenericControl li0;
        protected global::System.Web.UI.HtmlControls.HtmlGenericControl li1;
        protected global::System.Web.UI.HtmlControls.HtmlGenericControl li2;
        protected global::System.Web.UI.HtmlControls.HtmlGenericControl li3;
        protected global::System.Web.UI.HtmlControls.HtmlGenericControl li4;
        protected global::System.Web.UI.HtmlControls.HtmlGenericControl li5;
        protected global::System.Web.UI.WebControls.ListView lv_lists;
        protected global::System.Web.UI.WebControls.DataPager Pager;
    }
}
