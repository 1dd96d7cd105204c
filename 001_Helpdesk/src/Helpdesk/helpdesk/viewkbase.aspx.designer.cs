namespace Helpdesk.Helpdesk
{
    public partial class Viewkbase
    {
        protected global::System.Web.UI.WebControls.FormView FormView1;
        protected global::System.Web.UI.WebControls.ImageButton imgvote;
        protected global::System.Web.UI.WebControls.Literal good;
    }
}
