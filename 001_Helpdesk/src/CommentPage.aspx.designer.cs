public partial class CommentPage
{
    protected global::System.Web.UI.WebControls.Label LabelDate;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.Label LabelDescription;
    protected global::System.Web.UI.WebControls.TextBox Description;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.Label Label1;
}
