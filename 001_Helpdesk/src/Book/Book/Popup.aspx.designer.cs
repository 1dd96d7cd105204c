namespace Book.Book
{
    public partial class Popup
    {
        protected global::System.Web.UI.HtmlControls.HtmlHead Head1;
        protected global::System.Web.UI.HtmlControls.HtmlForm form1;
        protected global::System.Web.UI.WebControls.TextBox txtAD;
        protected global::System.Web.UI.WebControls.Button Search;
        protected global::MoverControl.bhMover BhMover1;
        protected global::System.Web.UI.WebControls.Button Close;
    }
}
