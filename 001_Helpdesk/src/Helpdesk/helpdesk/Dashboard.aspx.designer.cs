namespace Helpdesk.Helpdesk
{
    public partial class Dashboard
    {
        protected global::System.Web.UI.WebControls.HyperLink hl_total;
        protected global::System.Web.UI.WebControls.HyperLink hl_solved;
        protected global::System.Web.UI.WebControls.HyperLink hl_unsolved;
        protected global::System.Web.UI.WebControls.HyperLink hl_assigntome;
        protected global::System.Web.UI.WebControls.HyperLink hl_assignme;
        protected global::System.Web.UI.WebControls.HyperLink hl_iassign;
        protected global::System.Web.UI.WebControls.HyperLink HyperLink2;
        protected global::System.Web.UI.WebControls.HyperLink HyperLink1;
        protected global::EeekSoft.Web.PopupWin popupWin;
    }
}
